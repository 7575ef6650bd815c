/*
 * Tracks bin-level quantities for the rows of an inventory requisition grid, resets serial data
 * when a row's location changes, and prints or previews the document. Two lists are shared:
 * _listInvBinExt holds the available quantity (Avail) of each bin, and _listInvBinExtRowid holds
 * the quantities each grid row has taken from its bins, keyed by RowId. A CurrentQtyType of 1
 * treats a row as an issue, which lowers Avail, and 2 treats it as a return, which raises it.
 * Every method that changes a row's bin records adds back or subtracts the old quantity first, so
 * that Avail counts each row once. Printing and preview both load the report layout, fill its
 * parameters and then mark the document as printed.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

using System.Windows.Forms;

using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using NorreLio.Palladium.Common.Settings;

using Palladium.Common;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;


using Palladium.BusinessService;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the bin picker for one grid row and writes the chosen bins back to the row and to
        /// the shared bin lists. The picker is shown only when EventOpenInvLocBinForm has a
        /// handler, and its changes are applied only when that handler returns true. Any exception
        /// is shown in an error dialog and not rethrown.
        /// </summary>
        public void OpenBinPicker(int row)
        {
            try
            {

                // A row with no part number has nothing to pick. The return is inside the try, so
                // grid focus is not moved either.
                if (String.IsNullOrEmpty(InventoryRequisitionEntities[row].PartNumber))
                {
                    return;
                }

                string Location = InventoryRequisitionEntities[row].Location;
                string PartNumber = InventoryRequisitionEntities[row].PartNumber;

                decimal qty = 0;
                // The quantity to spread over bins depends on the row's mode: PostQty for type 1,
                // ReturnQty for type 2, and zero for any other type.
                switch (InventoryRequisitionEntities[row].CurrentQtyType)
                {
                    case 1:
                        qty = InventoryRequisitionEntities[row].PostQty;
                        break;
                    case 2:
                        qty = InventoryRequisitionEntities[row].ReturnQty;
                        break;
                    default:
                        qty = 0;
                        break;
                }

                // Bin codes and bin ids with an issue quantity above zero are gathered here as
                // comma-joined strings.
                string result = string.Empty;
                string resultBinId = string.Empty;

                if (EventOpenInvLocBinForm != null)
                {
                    InvLocBinPickerViewModel locationBinViewModels;
                    // Type 2 opens the picker in return mode. Type 1 and any other value open it
                    // in requisition mode. Each case passes only this row's entries from the two
                    // bin lists, filtered by RowId.
                    switch (InventoryRequisitionEntities[row].CurrentQtyType)
                    {
                        case 1:
                            locationBinViewModels = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.INVReq, PartNumber, Location, qty, _listInvBinExtRowid.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), _listInvBinExt.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), false, "", "", false, false, false);
                            break;
                        case 2:
                            locationBinViewModels = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.INVRet, PartNumber, Location, qty, _listInvBinExtRowid.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), _listInvBinExt.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), false, "", "", false, false, false);
                            break;
                        default:
                            locationBinViewModels = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.INVReq, PartNumber, Location, qty, _listInvBinExtRowid.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), _listInvBinExt.Where(x => x.RowId == InventoryRequisitionEntities[row].RowId).ToList(), false, "", "", false, false, false);
                            break;
                    }


                    if (EventOpenInvLocBinForm(locationBinViewModels))
                    {
                        // When the row has moved to a new location since the last pick, its old
                        // bin records no longer apply, so they are removed before the new picks
                        // are recorded.
                        if (Location != InventoryRequisitionEntities[row].OldLocation)
                        {
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == InventoryRequisitionEntities[row].RowId);
                        }

                        // Every bin the picker returns is passed on, including bins with zero
                        // quantity, so a bin cleared in the picker also updates its stored record
                        // and Avail. Only bins with a quantity above zero go into the display
                        // strings.
                        for (int bin = 0; bin < locationBinViewModels.LocationBinEntities.Count; bin++)
                        {
                            UpdateBinQtyAssignList(row, PartNumber, locationBinViewModels.LocationBinEntities[bin].BinCode, locationBinViewModels.LocationBinEntities[bin].IssueQty, locationBinViewModels.LocationBinEntities[bin].BinId);
                            if (locationBinViewModels.LocationBinEntities[bin].IssueQty > 0)
                            {
                                result = result + "," + locationBinViewModels.LocationBinEntities[bin].BinCode;
                                resultBinId = resultBinId + "," + locationBinViewModels.LocationBinEntities[bin].BinId;
                            }
                        }

                        // Each append adds a leading comma. For example, bins A with 2 and C with
                        // 1 give ",A,C", which trims to "A,C". If no bin got a quantity,
                        // BinLocation, BinCode and BinId keep their earlier values.
                        if (!String.IsNullOrEmpty(result))
                        {
                            result = result.Trim(new Char[] { ',' });
                            resultBinId = resultBinId.Trim(new Char[] { ',' });
                            InventoryRequisitionEntities[row].BinLocation = result;
                        }

                        // A comma in the trimmed result means more than one bin was used, so the
                        // single bin-code column shows "<Multiple>" and the full list stays in
                        // BinLocation.
                        if (result.Contains(","))
                        {
                            InventoryRequisitionEntities[row].BinCode = "<Multiple>";
                        }
                        else
                        {
                            if (!string.IsNullOrEmpty(result))
                            {
                                InventoryRequisitionEntities[row].BinCode = result;
                            }
                        }

                        if (!string.IsNullOrEmpty(resultBinId))
                        {
                            InventoryRequisitionEntities[row].BinId = resultBinId;
                        }

                        // The quantity and location just used are stored. The next call compares
                        // the location against OldLocation to decide whether old bin records must
                        // be dropped.
                        InventoryRequisitionEntities[row].OldQty = qty;
                        InventoryRequisitionEntities[row].OldLocation = Location;

                        // For serial-tracked parts, a new bin choice drops any serial assignment
                        // already made, so the row must be assigned again.
                        if (InventoryRequisitionEntities[row].IsSerailType)
                        {
                            InventoryRequisitionEntities[row].UserData = null;
                            InventoryRequisitionEntities[row].SerialOrLot = "Unassigned";
                        }
                    }
                }
                // Passes the row count as the row index, which is the position just after the last
                // row, with the PartNumber column.
                FocusedGridCell(InventoryRequisitionEntities.Count, "PartNumber");
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Called when a row's location changes. For serial-tracked rows that have serial data, it
        /// either restores a saved serial assignment or saves the current one and clears it. The
        /// choice rests only on the first entry's OldLocation, and that choice is applied to all
        /// entries.
        /// </summary>
        public async void FetchLocationChange(int row)
        {

            if (InventoryRequisitionEntities.ElementAt(row).IsSerailType)
            {
                List<SerialNumberEntity>
                    serialUserData = InventoryRequisitionEntities.ElementAt(row).UserData;

                if (serialUserData != null && serialUserData.Count > 0)
                {
                    // A non-empty OldLocation means an earlier location change already saved the
                    // assignment. It is restored only when the row is back at that same location.
                    // Any other location leaves the data as it is.
                    if (serialUserData[0].OldLocation != null && serialUserData[0].OldLocation.Length > 0)
                    {
                        // String.Compare with two arguments is case-sensitive, so "Main" and
                        // "main" are different locations here.
                        if (String.Compare(serialUserData[0].OldLocation, InventoryRequisitionEntities.ElementAt(row).Location) == 0)
                        {
                            InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Assigned";

                            decimal qty = 0;
                            // Copies each saved Old* value back into its live field, then resets
                            // the Old* fields to their empty defaults, so the next location change
                            // saves again instead of restoring.
                            foreach (SerialNumberEntity SerialData in serialUserData)
                            {
                                SerialData.SerialNumber = SerialData.OldSerialNumber;
                                SerialData.Location = SerialData.OldLocation;
                                SerialData.Quantity = SerialData.OldQuantity;
                                SerialData.ExpiryDate = SerialData.OldExpiryDate;
                                SerialData.LastDoc = SerialData.OldLastDoc;
                                SerialData.LastStatus = SerialData.OldLastStatus;
                                SerialData.SerialLotType = SerialData.OldSerialLotType;
                                SerialData.LineNumber = SerialData.OldLineNumber;

                                SerialData.OldSerialNumber = String.Empty;
                                SerialData.OldLocation = String.Empty;
                                SerialData.OldQuantity = 1;
                                SerialData.OldExpiryDate = DateTime.Now;
                                SerialData.OldLastDoc = String.Empty;
                                SerialData.OldLastStatus = 0;
                                SerialData.OldSerialLotType = 0;
                                SerialData.OldLineNumber = 0;

                                qty += SerialData.OldQuantity;
                            }
                        }
                    }
                    else
                    {
                        // No saved assignment exists yet, so the current one is saved and the row
                        // becomes unassigned. If the serial-type lookup fails, the error is shown
                        // and serialType stays at 1.
                        int serialType = 1;
                        InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Unassigned";
                        try
                        {
                            string partNumber = InventoryRequisitionEntities.ElementAt(row).PartNumber;
                            serialType = await _salesDB.GetInvSerialType(partNumber);
                        }
                        catch (Exception ex)
                        {
                            Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
                        }

                        // Saves each live field into its Old* twin before clearing it, so that
                        // returning to the old location restores the same serials.
                        foreach (SerialNumberEntity SerialData in serialUserData)
                        {
                            SerialData.OldSerialNumber = SerialData.SerialNumber;
                            SerialData.OldLocation = SerialData.Location;
                            SerialData.OldQuantity = SerialData.Quantity;
                            SerialData.OldExpiryDate = SerialData.ExpiryDate;
                            SerialData.OldLastDoc = SerialData.LastDoc;
                            SerialData.OldLastStatus = SerialData.LastStatus;
                            SerialData.OldSerialLotType = SerialData.SerialLotType;
                            SerialData.OldLineNumber = SerialData.LineNumber;

                            SerialData.SerialNumber = String.Empty;
                            SerialData.Location = String.Empty;

                            // Each cleared entry gets a quantity of 0 for serial type 1 and 1 for
                            // any other type. Its SerialLotType is set to the type just looked up.
                            if (serialType == 1)
                            {
                                SerialData.Quantity = 0;
                            }
                            else
                            {
                                SerialData.Quantity = 1;
                            }

                            SerialData.ExpiryDate = DateTime.Now;
                            SerialData.LastDoc = String.Empty;
                            SerialData.LastStatus = 0;
                            SerialData.SerialLotType = serialType;
                            SerialData.LineNumber = 0;
                        }

                        // Reloads the row's serial numbers after the entries have been reset.
                        await RefreshSerialNumbers(row);
                    }
                }
            }
        }

        /// <summary>
        /// Records one bin's quantity for one row and adjusts that bin's Avail by the change only.
        /// Nothing is done when no available-quantity entry matches location, part, bin code and
        /// RowId. Errors are shown in a dialog and not rethrown.
        /// </summary>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.RowId = InventoryRequisitionEntities.ElementAt(row).RowId;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = InventoryRequisitionEntities.ElementAt(row).Location;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                // The available-quantity entry is looked up by location, part number, bin code and
                // RowId, all four compared with Equals.
                int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode) && x.RowId.Equals(invBinExt.RowId));
                if (index > -1)
                {
                    // The new quantity is applied first: an issue (type 1) takes it from Avail and
                    // a return (type 2) adds it back. Other types leave Avail unchanged.
                    switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                    {
                        case 1:
                            _listInvBinExt[index].Avail -= qty;
                            break;
                        case 2:
                            _listInvBinExt[index].Avail += qty;
                            break;
                        default:
                            break;
                    }
                    // If the row already has a record for this bin, its earlier quantity is
                    // reversed, so only the difference counts. Issue example: Avail 10, earlier 3,
                    // new 5 gives 10 - 5 + 3 = 8. Return example: 10 + 5 - 3 = 12.
                    int indexOfRecord = _listInvBinExtRowid.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode));

                    if (indexOfRecord > -1)
                    {
                        switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                        {
                            case 1:
                                _listInvBinExt[index].Avail += _listInvBinExtRowid[indexOfRecord].IssueQty;
                                break;
                            case 2:
                                _listInvBinExt[index].Avail -= _listInvBinExtRowid[indexOfRecord].IssueQty;
                                break;
                            default:
                                break;
                        }

                        // The row's record now holds the new quantity and a copy of the bin's
                        // Avail after the change.
                        _listInvBinExtRowid[indexOfRecord].IssueQty = qty;
                        _listInvBinExtRowid[indexOfRecord].Avail = _listInvBinExt[index].Avail;
                    }
                    else
                    {
                        // First pick of this bin for this row: a new record is added that carries
                        // the bin's current Avail.
                        invBinExt.Avail = _listInvBinExt[index].Avail;
                        _listInvBinExtRowid.Add(invBinExt);
                    }
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Gives back to Avail all quantities recorded against the row's previous location and part
        /// number. Records are matched by location and part only, not by RowId, so records from
        /// other rows with the same part and location are included. The records are not removed, so
        /// running it twice for the same records would add the quantities back twice.
        /// </summary>
        private void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string strOldLocation = InventoryRequisitionEntities.ElementAt(row).OldLocation;
                string strPartNumber = InventoryRequisitionEntities.ElementAt(row).PartNumber;

                List<InvExtBinEntity> invExtBinArrayOfRecord = _listInvBinExtRowid.Where(x => x.LocName.Equals(strOldLocation) && x.PartNumber.Equals(strPartNumber)).ToList();

                if (invExtBinArrayOfRecord != null)
                {
                    foreach (var item in invExtBinArrayOfRecord)
                    {
                        int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));
                        if (index > -1)
                        {
                            // Reverses the original effect: an issue's quantity is added back and
                            // a return's quantity is taken off. Other types change nothing.
                            switch (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType)
                            {
                                case 1:
                                    _listInvBinExt[index].Avail += item.IssueQty;
                                    break;
                                case 2:
                                    _listInvBinExt[index].Avail -= item.IssueQty;
                                    break;
                                default:
                                    break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Undoes all of a row's bin quantities in Avail and then deletes the row's records. Any
        /// failure is shown in an error dialog.
        /// </summary>
        private void ClearBinQty(int row)
        {
            try
            {
                int eleRowId = InventoryRequisitionEntities.ElementAt(row).RowId;

                List<InvExtBinEntity> binRecords = _listInvBinExtRowid.Where(x => x.RowId == eleRowId).ToList();

                if (binRecords != null)
                {
                    foreach (var item in binRecords)
                    {
                        int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.Equals(item.PartNumber) && x.BinCode.Equals(item.BinCode));

                        if (index > -1)
                        {
                            // Type 1 adds the issued quantity back and type 2 takes the returned
                            // quantity off. Any other type leaves Avail unchanged, but its records
                            // are still removed below.
                            if (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType == 1)
                            {
                                _listInvBinExt.ElementAt(index).Avail += item.IssueQty;
                            }
                            else if (InventoryRequisitionEntities.ElementAt(row).CurrentQtyType == 2)
                            {
                                _listInvBinExt.ElementAt(index).Avail -= item.IssueQty;
                            }
                        }
                    }
                }

                // Records are removed only after Avail has been restored. An exception inside the
                // loop skips this removal.
                _listInvBinExtRowid.RemoveAll(x => x.RowId == InventoryRequisitionEntities.ElementAt(row).RowId);
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Rebuilds every row's bin records from the bins stored with the saved document. It leaves
        /// Avail in _listInvBinExt unchanged and only copies it into the records. Because the
        /// method is async void, callers cannot await it, and they continue while the rows are
        /// still loading.
        /// </summary>
        private async void PrepareBinForAdjust()
        {
            try
            {
                if (_listInvBinExtRowid != null)
                {
                    // The per-row list is cleared first, so records from any earlier load are not
                    // kept next to the rebuilt ones.
                    _listInvBinExtRowid.Clear();
                }

                for (int row = 0; row < InventoryRequisitionEntities.Count; row++)
                {
                    List<InvDocDTBinEntity> invDoc = new List<InvDocDTBinEntity>();
                    // The document's bin lines are read one row at a time, by DocNumber and the
                    // row's LineNo, and each read is awaited before the next row.
                    invDoc = new List<InvDocDTBinEntity>(await _commonAccessDB.GetInvoiceDocBin(DocNumber, InventoryRequisitionEntities[row].LineNo));

                    if (invDoc != null)
                    {
                        foreach (InvDocDTBinEntity docBin in invDoc)
                        {
                            InvExtBinEntity invBinExt = new InvExtBinEntity();
                            invBinExt.RowId = InventoryRequisitionEntities.ElementAt(row).RowId;
                            invBinExt.PartNumber = InventoryRequisitionEntities.ElementAt(row).PartNumber;
                            invBinExt.LocName = InventoryRequisitionEntities.ElementAt(row).Location;
                            invBinExt.BinCode = docBin.BinCode;
                            invBinExt.BinId = docBin.BinId;
                            invBinExt.IssueQty = docBin.Qty;

                            // If no available-quantity entry matches location, part and bin code,
                            // the record keeps the default Avail of its type.
                            int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.Equals(invBinExt.PartNumber) && x.BinCode.Equals(invBinExt.BinCode));
                            if (index > -1)
                            {
                                invBinExt.Avail = _listInvBinExt[index].Avail;
                            }
                            _listInvBinExtRowid.Add(invBinExt);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sends the document straight to the printer through PrintGoto. PrintGoto is async void,
        /// so this method returns before printing finishes.
        /// </summary>
        public async void PrintData()
        {
            PrintGoto();
        }
        /// <summary>
        /// Prints the work-in-progress layout straight to the printer without a dialog, then marks
        /// the document as printed. Errors in the outer block are shown in an error dialog.
        /// </summary>
        public async void PrintGoto()
        {
            // The layout path is the WSWIP path for this transaction type, or INDefaultWSWIP when
            // WSWIP is null or empty.
            try
            {
                string DocPath = string.Empty;

                FormsSets formsSets = new FormsSets(false, "");
                await formsSets.FetchWSReportsPath(_transTypeForReportPath);

                if (!String.IsNullOrEmpty(formsSets.WSWIP))
                {
                    DocPath = formsSets.WSWIP;
                }
                else
                {
                    DocPath = formsSets.INDefaultWSWIP;
                }


                GrapeCity.ActiveReports.PageReport pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(DocPath));

                report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

                // The report's first data source is pointed at the current database connection, so
                // it reads the same data as the screen.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                Palladium.Reports.dsInvoice ds = new Palladium.Reports.dsInvoice();

                //Company checking
                CompanyEntity dt = await _contractBillingDB.GetCompanyData();

                // If null is returned the Report table has not been populated for company data
                if (dt == null)
                {
                    // Missing company data is thrown here, and the outer catch shows it in an
                    // error dialog. Nothing is printed and the print flag is not set.
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue parameter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

                parameter.Value = DocNumber;

                // Each parameter is added only if the layout defines it, so layouts without some
                // of these parameters still load.
                if (report.Parameters.Contains("DocNumber"))
                {
                    report.Parameters["DocNumber"].Values.Add(parameter);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramStatus = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramStatus.Value = "OPEN";
                if (report.Parameters.Contains("Status"))
                {
                    report.Parameters["Status"].Values.Add(paramStatus);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramfooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramfooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters.Contains("ReportFooter"))
                {
                    report.Parameters["ReportFooter"].Values.Add(paramfooter);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramConStr = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                paramConStr.Value = "Parent";
                if (report.Parameters.Contains("ParentConStr"))
                {
                    report.Parameters["ParentConStr"].Values.Add(paramConStr);
                }

                GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                // Drops the report document and forces a garbage collection. Any exception from
                // this cleanup is caught and ignored, so the print flag is still set.
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect(); // Collects all generations of memory.
                }
                catch (Exception ex)
                {

                }

                // The document is marked printed only after Print has returned. A failure to
                // update the flag is caught without any message.
                try
                {
                    await _salesDB.UpdateInvoicePrint(DocNumber);
                }
                catch (Exception ex)
                {
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Same report setup as PrintGoto, but with no outer catch. Missing company data is shown
        /// in an error dialog; other exceptions here escape an async void method.
        /// </summary>
        public async void PreviewData()
        {
            // Builds the same report as PrintGoto, then hands it to a report viewer instead of the
            // printer.
            string DocPath = string.Empty;

            FormsSets formsSets = new FormsSets(false, "");
            await formsSets.FetchWSReportsPath(_transTypeForReportPath);

            if (!String.IsNullOrEmpty(formsSets.WSWIP))
            {
                DocPath = formsSets.WSWIP;
            }
            else
            {
                DocPath = formsSets.INDefaultWSWIP;
            }


            GrapeCity.ActiveReports.PageReport pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(DocPath));

            report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

            Palladium.Reports.dsInvoice ds = new Palladium.Reports.dsInvoice();

            //Company checking
            CompanyEntity dt = await _contractBillingDB.GetCompanyData();

            // If null is returned the Report table has not been populated for company data
            if (dt == null)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(new NoDataFoundException(ExceptionMessage.CompanyInfoMissing), false);
                report = null;
                return;
            }

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue parameter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

            parameter.Value = DocNumber;

            if (report.Parameters.Contains("DocNumber"))
            {
                report.Parameters["DocNumber"].Values.Add(parameter);
            }

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramStatus = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            paramStatus.Value = "OPEN";
            if (report.Parameters.Contains("Status"))
            {
                report.Parameters["Status"].Values.Add(paramStatus);
            }

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramfooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            paramfooter.Value = SystemVariables.PL_ReportFooter;
            if (report.Parameters.Contains("ReportFooter"))
            {
                report.Parameters["ReportFooter"].Values.Add(paramfooter);
            }

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramConStr = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            paramConStr.Value = "Parent";
            if (report.Parameters.Contains("ParentConStr"))
            {
                report.Parameters["ParentConStr"].Values.Add(paramConStr);
            }

            // The viewer gets the loaded document, the title "Inventory Issue", and a hidden redo
            // option.
            Palladium.ViewModels.ReportViewer.ActiveReportViewerViewModel arv = new ReportViewer.ActiveReportViewerViewModel();
            arv.GrapeCityReportViewer.LoadDocument(report);
            arv.IsGrapeCityReportViewerVisible = true;
            arv.IsRedoVisible = false;
            arv.ActiveReportViewerTitle = "Inventory Issue";

            // The viewer is shown only when EventOpenActiveReportView has a handler. Without one,
            // the report is built but never displayed.
            if (EventOpenActiveReportView != null)
            {
                EventOpenActiveReportView(arv);
            }

            try
            {
                if (report != null)
                {
                    report = null;
                }
                GC.WaitForPendingFinalizers();
                GC.Collect(); // Collects all generations of memory.
            }
            catch (Exception ex)
            {

            }

            // IsPrinted is read as soon as the event handler returns. The document is marked
            // printed only if the viewer reports a print by then. A failure to update the flag is
            // ignored.
            if (arv != null && arv.IsPrinted)
            {
                try
                {
                    await _salesDB.UpdateInvoicePrint(DocNumber);
                }
                catch (Exception ex)
                {
                }
            }
        }

        /// <summary>
        /// Asks the hosting view to close through EventCloseForm. With no handler, nothing happens.
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Opens a saved requisition for viewing. The form is cleared first and the wait finishes
        /// before the document is loaded. Editing is locked after the load call.
        /// </summary>
        public async void LoadIRHistory(string docNumber)
        {
            await ClearForm(false);
            LoadWIP(docNumber);

            LockDownAfterOpen();

        }
    }
}
