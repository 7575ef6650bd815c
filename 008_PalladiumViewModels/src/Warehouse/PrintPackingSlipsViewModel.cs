/*
 * Lists shipments that are waiting for packing slips and lets the user select rows, then print,
 * preview or email one slip for each selected shipment, optionally followed by a batch list of the
 * same selection. The constructor loads the list through PrintPackingSlipsDB. Selection is held in
 * each ShipmentEntity's IsSelected flag: CheckAllItem and ToggleSelectedChecked change it, and
 * every output path reads it. PrintClick, PreviewClick and EmailClick follow the same sequence:
 * ask about the batch list, load form settings, then for each shipment build a page report from
 * the SHNew file, fill its parameters from customer, company and shipment lookups, output it and
 * update a flag through ShipmentsDB. Each then calls RemoveFromPrinting, which asks before marking
 * the selection as printed and reloads the list only in VPN mode, while _isSuspendRefresh blocks
 * reloads during a run.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels.Warehouse;
using Palladium.CustomControls;
using Palladium.ViewModels.ReportViewer;

using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Viewer.Win;
using GrapeCity.ActiveReports.Export.Excel.Section;
using GrapeCity.ActiveReports.Export.Word.Section;

using Palladium.ViewModels.HelperClasses;
using Palladium.Reports;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.Warehouse
{
    public class PrintPackingSlipsViewModel : BaseViewModel
    {
        #region Fields
        /// <summary>
        /// While true, GetShipmentPackingSlipData returns without loading. The three output methods
        /// set it for their whole run. They clear it before calling RemoveFromPrinting and again in
        /// their finally block, so a run that ends in an error still leaves reloading possible.
        /// </summary>
        private bool _isSuspendRefresh = false;
        /// <summary>
        /// Backing list for ShipmentsEntities. It is null until the first load completes and again
        /// after a load fails, which is why every command method checks it before doing anything
        /// else.
        /// </summary>
        private ObservableCollection<ShipmentEntity> _shipmentsEntities;
        /// <summary>
        /// Current grid row. ToggleSelectedChecked flips only this entity's IsSelected and does
        /// nothing while the field is null.
        /// </summary>
        private ShipmentEntity _selectedShipmentEntity;
        /// <summary>
        /// The three data access objects are created once in the constructor and reused for every
        /// lookup and update made by this view model.
        /// </summary>
        private PrintPackingSlipsDB _printPackingSlipsDB;
        private ShipmentsDB _shipmentsDB;
        private ContractBillingDB _contractBillingDB;
        /// <summary>
        /// The handler returns a bool. PreviewClick treats true as the cue to call
        /// UpdatePrintedEmailedFlag for the slip just shown, and ignores the result when showing
        /// the batch list.
        /// </summary>
        public delegate bool DlgtOpenActiveReportViewer();
        /// <summary>
        /// Raised by PreviewClick only after activeReportViewerViewModel has been filled, so a
        /// handler can read that view model. With no subscriber no viewer is opened and no flags
        /// change, but the preview loop still runs to the end.
        /// </summary>
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        /// <summary>
        /// Document for the shipment currently being output. Each loop iteration replaces it and
        /// then sets it to null once that shipment's slip has been printed, shown or exported.
        /// </summary>
        public PageDocument report;
        /// <summary>
        /// Replaced by PreviewClick for every slip and for the batch list. UpdatePrintedEmailedFlag
        /// reads its IsPrinted and IsEmailed values and does nothing while it is null.
        /// </summary>
        public ActiveReportViewerViewModel activeReportViewerViewModel;
        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the shipment packing slips ObservableCollection
        /// </summary>
        public ObservableCollection<ShipmentEntity> ShipmentsEntities
        {
            get
            {
                return _shipmentsEntities;
            }
            set
            {
                _shipmentsEntities = value;
                // Assigning a new collection raises the notification for the property itself, so a
                // reload swaps the whole bound list. Changes to a row's IsSelected do not pass
                // through this setter.
                RaisePropertyChanged(() => ShipmentsEntities);
            }
        }

        /// <summary>
        /// Gets or sets the selected shipment entity (used for Check/Uncheck)
        /// </summary>
        public ShipmentEntity SelectedShipmentEntity
        {
            get
            {
                return _selectedShipmentEntity;
            }
            set
            {
                _selectedShipmentEntity = value;
                RaisePropertyChanged(() => SelectedShipmentEntity);
            }
        }

        /// <summary>
        /// Gets or sets toggle checked command
        /// </summary>
        public RelayCommand ToggleCheckedCommand { get; set; }
        /// <summary>
        /// Each command wraps one parameterless private method and is created without a CanExecute
        /// check, so the methods guard against a null or empty list themselves.
        /// </summary>
        public RelayCommand CheckAllCommand { get; set; }
        /// <summary>
        /// Runs the same confirm-and-mark-as-printed step that the three output methods call as
        /// their last step.
        /// </summary>
        public RelayCommand RemoveFromPrintingCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Commands are created before the load starts. GetShipmentPackingSlipData is async void
        /// and is not awaited, so the constructor returns before the rows arrive and
        /// ShipmentsEntities stays null until they do.
        /// </summary>
        public PrintPackingSlipsViewModel()
        {
            _printPackingSlipsDB = new PrintPackingSlipsDB();
            _shipmentsDB = new ShipmentsDB();
            _contractBillingDB = new ContractBillingDB();
            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            CheckAllCommand = new RelayCommand(CheckAllItem);
            RemoveFromPrintingCommand = new RelayCommand(RemoveFromPrinting);
            PrintCommand = new RelayCommand(PrintClick);
            PreviewCommand = new RelayCommand(PreviewClick);
            EmailCommand = new RelayCommand(EmailClick);
            GetShipmentPackingSlipData();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Reads every packing slip row through PrintPackingSlipsDB and replaces ShipmentsEntities
        /// with a new collection, which also discards all current IsSelected flags. Because it is
        /// async void, callers cannot wait for it, so any failure is caught inside.
        /// </summary>
        private async void GetShipmentPackingSlipData()
        {
            // In the case of a control has been freed / (unloaded)
            // Refresher should be released as well...
            if (_isSuspendRefresh)
                return;

            try
            {
                IEnumerable<ShipmentEntity> shipmentPackingSlipData = await _printPackingSlipsDB.GetShipmentPackingSlipData();
                ShipmentsEntities = new ObservableCollection<ShipmentEntity>(shipmentPackingSlipData);
            }
            catch (Exception ex)
            {
                // Clearing the list on failure keeps stale rows out of the grid and makes every
                // command method return at its null check.
                ShipmentsEntities = null;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Marks the selected shipments as printed in the database after the user answers Yes. The
        /// Printed button uses it directly, and each output method calls it at the end. It returns
        /// quietly when the list is null or nothing is selected.
        /// </summary>
        private async void RemoveFromPrinting() // button Printed
        {
            try
            {
                if (_shipmentsEntities == null || !_shipmentsEntities.Any(c => c.IsSelected))
                    return;

                DialogResult dr = MessageBox.Show(SystemVariables.SetDocumentPrintedConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (dr != DialogResult.Yes)
                    return;

                // Every ID is followed by "~", including the last one; for example, selected IDs
                // "S10" and "S11" produce "S10~S11~".
                string documentNums = "";
                foreach (ShipmentEntity data in _shipmentsEntities.Where(c => c.IsSelected))
                {
                    documentNums += (data.ShipDocID + "~");
                }

                // The list is reloaded only in VPN mode. Otherwise the collection is left as it
                // is, with the marked rows still present and still selected.
                await _printPackingSlipsDB.SetShipmentAsPrinted(documentNums);
                if (mSysVariables.PL_VPNModeOn == true)
                {
                    GetShipmentPackingSlipData();
                }
            }
            catch (Exception ex)
            {
                // A failed confirmation or database call is shown in the error dialog. Because
                // this method is async void, the caller has already moved on when the error
                // appears.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Scratch counter used only by CheckAllItem. It is reset to 0 at the end of every call,
        /// including when the list is null, so counts never carry over between clicks.
        /// </summary>
        private int _checkedItemCount = 0;
        /// <summary>
        /// If every row is selected, clears them all; otherwise selects them all. For example, with
        /// 3 rows and 3 selected, all are cleared; with 2 of 3 selected, all 3 become selected. An
        /// empty list counts as fully selected (0 == 0), and nothing changes.
        /// </summary>
        private void CheckAllItem()
        {
            if (ShipmentsEntities != null)
            {
                foreach (ShipmentEntity shipmentsEntity in ShipmentsEntities)
                {
                    if (shipmentsEntity.IsSelected)
                    {
                        _checkedItemCount++;
                    }
                }

                if (_checkedItemCount == ShipmentsEntities.Count())
                {
                    foreach (ShipmentEntity shipmentsEntity in ShipmentsEntities)
                    {
                        if (shipmentsEntity.IsSelected)
                        {
                            shipmentsEntity.IsSelected = false;
                        }
                    }
                }
                else
                {
                    foreach (ShipmentEntity shipmentsEntity in ShipmentsEntities)
                    {
                        if (!shipmentsEntity.IsSelected)
                        {
                            shipmentsEntity.IsSelected = true;
                        }
                    }
                }
            }
            _checkedItemCount = 0;
        }

        /// <summary>
        /// Flips IsSelected on the current row only, leaving the other rows' selection untouched.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if (SelectedShipmentEntity != null)
            {
                SelectedShipmentEntity.IsSelected = !SelectedShipmentEntity.IsSelected;
            }
        }

        /// <summary>
        /// Checks the viewer view model's IsPrinted and IsEmailed values and, for each that is
        /// true, updates the shipment's flag. The second argument is false for printing and true
        /// for emailing, the same values PrintClick and EmailClick pass, and both updates can run
        /// for one document. Database errors are swallowed, so a failed flag update never
        /// interrupts the preview loop. As an async void method, it is not awaited by PreviewClick.
        /// </summary>
        public async void UpdatePrintedEmailedFlag(string documentNum)
        {           
            if (activeReportViewerViewModel != null)
            {
                if (activeReportViewerViewModel.IsPrinted == true)
                {
                    try
                    {
                        await _shipmentsDB.UpdatePrintedFlagForShipments(documentNum, false);
                    }
                    catch
                    {
                    }
                }
                if (activeReportViewerViewModel.IsEmailed == true)
                {
                    try
                    {
                        await _shipmentsDB.UpdatePrintedFlagForShipments(documentNum, true);
                    }
                    catch
                    {
                    }
                }
            }
        }

        /// <summary>
        /// Prints one packing slip per selected shipment, optionally prints the batch list, then
        /// offers to mark the selection as printed. A null list, an empty list or no selection does
        /// nothing. Cancel on the batch question stops before any forms or data are loaded.
        /// </summary>
        private async void PrintClick()
        {
            if (ShipmentsEntities == null)
                return;

            if (ShipmentsEntities.Count == 0 || !(ShipmentsEntities.Where(x => x.IsSelected).Any()))
                return;

            bool PrintList = false;
            // Yes sets PrintList and No clears it. Either way, the batch list comes only after all
            // slips.
            DialogResult dr = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (dr == DialogResult.Cancel)
                return;
            else if (dr == DialogResult.Yes)
                PrintList = true;
            else if (dr == DialogResult.No)
                PrintList = false;

            try
            {
                // Set inside the try block so that the finally block clears it even if loading the
                // forms fails.
                _isSuspendRefresh = true;

                //Load reports from the database to inspect if they need was modified
                FormsSets fs = new FormsSets(false, "");
                // The form path and printer name are read from fs only after this load completes.
                // SHNew is used as the path of the page report file for every slip.
                await fs.LoadDataDocuments();

                string formLocation = fs.SHNew;
                // Each selected shipment is handled independently. An exception at any step ends
                // the whole loop at the outer catch, so slips already printed stay printed and
                // flagged, and RemoveFromPrinting is not reached.
                foreach (var item in ShipmentsEntities.Where(x => x.IsSelected))
                {
                    // A new PageReport and PageDocument for each shipment keep one shipment's
                    // parameter values from being added onto another's.
                    PageReport pageReport = new PageReport(new FileInfo(formLocation));
                    report = new PageDocument(pageReport);

                    // The report's first data source is pointed at the current connection string
                    // before any parameters are set.
                    pageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    //Additional handling for "< Multiple >" customer entries
                    bool isMulti = false;
                    if (item.CustomerName == "<MULTIPLE>")
                    {
                        isMulti = true;
                    }

                    // For a "<MULTIPLE>" row, the customer is looked up by shipment ID with
                    // isMulti true; otherwise it is looked up by customer name. A null result
                    // throws NoDataFoundException and ends the run.
                    CustomerEntity customerEntity = await _shipmentsDB.GetCustomerInfoForEmail((isMulti == true) ? item.ShipDocID : item.CustomerName, isMulti);

                    if (customerEntity == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                    }

                    // Company data is fetched again for every shipment, and a null result ends the
                    // run with CompanyInfoMissing.
                    CompanyEntity CompanyData = await _contractBillingDB.GetCompanyData();
                    if (CompanyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    // Parameters are found by name in report.Parameters and each receives one
                    // value, so these names must match those in the SHNew report file.
                    // PreviewClick and EmailClick repeat the same list and must be kept in step
                    // with it.
                    ParameterValue CoName = new ParameterValue();
                    CoName.Value = CompanyData.Name;
                    report.Parameters["CoName"].Values.Add(CoName);

                    ParameterValue CoAddress1 = new ParameterValue();
                    CoAddress1.Value = CompanyData.Street1;
                    report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                    ParameterValue CoAddress2 = new ParameterValue();
                    CoAddress2.Value = CompanyData.Street2;
                    report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                    ParameterValue CoCity = new ParameterValue();
                    CoCity.Value = CompanyData.City;
                    report.Parameters["CoCity"].Values.Add(CoCity);

                    ParameterValue CoProvince = new ParameterValue();
                    CoProvince.Value = CompanyData.Province;
                    report.Parameters["CoProvince"].Values.Add(CoProvince);

                    ParameterValue CoPostal = new ParameterValue();
                    CoPostal.Value = CompanyData.Postal;
                    report.Parameters["CoPostal"].Values.Add(CoPostal);

                    ParameterValue CoPhone1 = new ParameterValue();
                    CoPhone1.Value = CompanyData.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                    ParameterValue CoPhone2 = new ParameterValue();
                    CoPhone2.Value = CompanyData.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                    ParameterValue CoFax = new ParameterValue();
                    CoFax.Value = CompanyData.Fax;
                    report.Parameters["CoFax"].Values.Add(CoFax);

                    ParameterValue CoEmail = new ParameterValue();
                    CoEmail.Value = CompanyData.Email;
                    report.Parameters["CoEmail"].Values.Add(CoEmail);

                    ParameterValue CoCK = new ParameterValue();
                    CoCK.Value = CompanyData.CK;
                    report.Parameters["CoCK"].Values.Add(CoCK);

                    ParameterValue CoVAT = new ParameterValue();
                    CoVAT.Value = CompanyData.VAT;
                    report.Parameters["CoVAT"].Values.Add(CoVAT);

                    ParameterValue ReportFooter = new ParameterValue();
                    ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                    // The shipment ID goes into the SQDocNumber parameter. Apart from the shipment
                    // details below, it is the only parameter that differs from one slip to the
                    // next.
                    ParameterValue SQDocNumbder = new ParameterValue();
                    SQDocNumbder.Value = item.ShipDocID;
                    report.Parameters["SQDocNumber"].Values.Add(SQDocNumbder);

                    // Shipment details are fetched by ID. A null result ends the run with
                    // ContainersInfoMissing, after the company and customer checks have passed.
                    ShipmentEntity shipmentDetails = await _shipmentsDB.GetShipmentUserData(item.ShipDocID);
                    if (shipmentDetails == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                    }

                    ParameterValue TrackingNumber = new ParameterValue();
                    TrackingNumber.Value = shipmentDetails.TrackingNo;
                    report.Parameters["TrackingNumber"].Values.Add(TrackingNumber);

                    ParameterValue WayBillNumber = new ParameterValue();
                    WayBillNumber.Value = shipmentDetails.WayBillNo;
                    report.Parameters["WayBillNumber"].Values.Add(WayBillNumber);

                    ParameterValue ShipmentType = new ParameterValue();
                    ShipmentType.Value = shipmentDetails.Type;
                    report.Parameters["ShipmentType"].Values.Add(ShipmentType);

                    ParameterValue Reference = new ParameterValue();
                    Reference.Value = shipmentDetails.Reference;
                    report.Parameters["Reference"].Values.Add(Reference);

                    ParameterValue Vehicle = new ParameterValue();
                    Vehicle.Value = shipmentDetails.DelVehicleCode;
                    report.Parameters["Vehicle"].Values.Add(Vehicle);

                    ParameterValue Driver = new ParameterValue();
                    Driver.Value = shipmentDetails.DelDriverCode;
                    report.Parameters["Driver"].Values.Add(Driver);

                    ParameterValue Route = new ParameterValue();
                    Route.Value = shipmentDetails.DelRouteCode;
                    report.Parameters["Route"].Values.Add(Route);

                    ParameterValue Date = new ParameterValue();
                    // The "d" format is the current culture's short date pattern, so the printed
                    // date layout depends on the machine's culture settings.
                    Date.Value = shipmentDetails.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(Date);

                    ParameterValue RequiredDate = new ParameterValue();
                    RequiredDate.Value = shipmentDetails.Required.ToString("d");
                    report.Parameters["RequiredDate"].Values.Add(RequiredDate);

                    ParameterValue strWeightHeight = new ParameterValue();
                    // Each measure is rounded to 2 decimals and converted with the current
                    // culture. For example, 1.234, 2.468, 3.111, 9.876 and 12.341 give "W: 1.23 H:
                    // 2.47 D: 3.11 Cu: 9.88 Weight: 12.34" when the decimal separator is a period.
                    strWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentDetails.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentDetails.VolH, 2)) + " D: " +
                                                      Convert.ToString(Math.Round(shipmentDetails.VolD, 2)) + " Cu: " + Convert.ToString(Math.Round(shipmentDetails.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentDetails.Weight, 2));
                    report.Parameters["strWeightHeight"].Values.Add(strWeightHeight);

                    // An empty setting leaves the report's own printer choice unchanged.
                    if (!String.IsNullOrEmpty(fs.PrinterSH)) //If not "(Default)"
                    {
                        try
                        {
                            report.Printer.PrinterName = fs.PrinterSH;
                        }
                        catch (Exception)
                        {//Alert user that the default printer don't not exist on the machine Grid is printing to. It will use the default windows printer.
                            // Any failure when assigning the name becomes InvalidPrinterException,
                            // which the outer catch shows, ending the run before this shipment
                            // prints.
                            throw new InvalidPrinterException(fs.PrinterSH);
                        }
                    }

                    // Printing comes before the flag update, so a print failure leaves this
                    // shipment unflagged.
                    GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                    try
                    {
                        // false is the value used for printing; EmailClick passes true. Errors are
                        // ignored so that one failed update does not stop the remaining slips.
                        await _shipmentsDB.UpdatePrintedFlagForShipments(item.ShipDocID, false);
                    }
                    catch
                    {
                    }

                    try
                    {//Release ActiveReports resources
                        // Drops the document reference and forces a full collection after each
                        // slip to free report resources before the next one. Any error here is
                        // ignored.
                        if (report != null) { report = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }
                }

                if (PrintList)
                {
                    arPrintBatches reportArPrintBatches = new arPrintBatches();
                    // uFillDataBatchList reads the same selection, so its row count matches the
                    // number of slips just produced unless the selection changed during the
                    // awaits. For example, 4 selected shipments give RecordsCount "4".
                    dsPrintBatches printData = uFillDataBatchList();
                    int idx = printData.tblBatch.Rows.Count;
                    // Merge with preserveChanges true and MissingSchemaAction.Ignore copies only
                    // the tables and columns that already exist in the report's dataset.
                    reportArPrintBatches.DsPrintBatches1.Merge(printData, true, MissingSchemaAction.Ignore);
                    reportArPrintBatches.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    reportArPrintBatches.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    reportArPrintBatches.RecordsCount.Value = idx.ToString();
                    // Run(false) generates the pages before the resulting Document is printed.
                    reportArPrintBatches.Run(false);

                    GrapeCity.ActiveReports.PrintExtension.Print(reportArPrintBatches.Document, false, false);

                    
                    try
                    {//Release ActiveReports resources
                        if (reportArPrintBatches != null) { reportArPrintBatches = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }

                }


                // Cleared before RemoveFromPrinting so that its VPN-mode reload is not blocked.
                _isSuspendRefresh = false;
                // Not awaited. The confirmation box is shown synchronously before this call
                // returns, and the database update finishes later.
                RemoveFromPrinting();
            }
            catch (Exception ex)
            {
                // Any failure in the slip loop or the batch list ends up here, and
                // RemoveFromPrinting is then skipped.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isSuspendRefresh = false;
            }
        }

        /// <summary>
        /// Prepares each selected slip as PrintClick does but, instead of printing it, loads it
        /// into a new ActiveReportViewerViewModel and raises EventOpenActiveReportViewer. No
        /// printer setting is applied, and flags change only through UpdatePrintedEmailedFlag. The
        /// batch list, if requested, is shown the same way afterwards, and RemoveFromPrinting runs
        /// at the end.
        /// </summary>
        private async void PreviewClick()
        {
            if (ShipmentsEntities == null)
                return;

            if (ShipmentsEntities.Count == 0 || !(ShipmentsEntities.Where(x => x.IsSelected).Any()))
                return;

            bool PrintList = false;
            DialogResult dr = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (dr == DialogResult.Cancel)
                return;
            else if (dr == DialogResult.Yes)
                PrintList = true;
            else if (dr == DialogResult.No)
                PrintList = false;


            try
            {
                // Set inside the try block so that the finally block always clears it.
                _isSuspendRefresh = true;

                //Load reports from the database to inspect if they need was modified
                FormsSets fs = new FormsSets(false, "");
                await fs.LoadDataDocuments();

                string formLocation = fs.SHNew;
                // As in PrintClick, an exception for one shipment ends the loop, and the slips
                // already shown are not revisited.
                foreach (var item in ShipmentsEntities.Where(x => x.IsSelected))
                {
                    PageReport pageReport = new PageReport(new FileInfo(formLocation));
                    // New report objects for each shipment keep parameter values from piling up
                    // across slips.
                    report = new PageDocument(pageReport);

                    pageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    //Additional handling for "< Multiple >" customer entries
                    bool isMulti = false;
                    if (item.CustomerName == "<MULTIPLE>")
                    {
                        isMulti = true;
                    }

                    // The customer lookup follows the same "<MULTIPLE>" rule as PrintClick, and a
                    // null result ends the run.
                    CustomerEntity customerEntity = await _shipmentsDB.GetCustomerInfoForEmail((isMulti == true) ? item.ShipDocID : item.CustomerName, isMulti);

                    if (customerEntity == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                    }

                    CompanyEntity CompanyData = await _contractBillingDB.GetCompanyData();
                    if (CompanyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    // Same parameter names and sources as in PrintClick. All three methods must
                    // change together.
                    ParameterValue CoName = new ParameterValue();
                    CoName.Value = CompanyData.Name;
                    report.Parameters["CoName"].Values.Add(CoName);

                    ParameterValue CoAddress1 = new ParameterValue();
                    CoAddress1.Value = CompanyData.Street1;
                    report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                    ParameterValue CoAddress2 = new ParameterValue();
                    CoAddress2.Value = CompanyData.Street2;
                    report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                    ParameterValue CoCity = new ParameterValue();
                    CoCity.Value = CompanyData.City;
                    report.Parameters["CoCity"].Values.Add(CoCity);

                    ParameterValue CoProvince = new ParameterValue();
                    CoProvince.Value = CompanyData.Province;
                    report.Parameters["CoProvince"].Values.Add(CoProvince);

                    ParameterValue CoPostal = new ParameterValue();
                    CoPostal.Value = CompanyData.Postal;
                    report.Parameters["CoPostal"].Values.Add(CoPostal);

                    ParameterValue CoPhone1 = new ParameterValue();
                    CoPhone1.Value = CompanyData.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                    ParameterValue CoPhone2 = new ParameterValue();
                    CoPhone2.Value = CompanyData.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                    ParameterValue CoFax = new ParameterValue();
                    CoFax.Value = CompanyData.Fax;
                    report.Parameters["CoFax"].Values.Add(CoFax);

                    ParameterValue CoEmail = new ParameterValue();
                    CoEmail.Value = CompanyData.Email;
                    report.Parameters["CoEmail"].Values.Add(CoEmail);

                    ParameterValue CoCK = new ParameterValue();
                    CoCK.Value = CompanyData.CK;
                    report.Parameters["CoCK"].Values.Add(CoCK);

                    ParameterValue CoVAT = new ParameterValue();
                    CoVAT.Value = CompanyData.VAT;
                    report.Parameters["CoVAT"].Values.Add(CoVAT);

                    ParameterValue ReportFooter = new ParameterValue();
                    ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                    ParameterValue SQDocNumbder = new ParameterValue();
                    SQDocNumbder.Value = item.ShipDocID;
                    report.Parameters["SQDocNumber"].Values.Add(SQDocNumbder);

                    // A missing shipment detail record ends the preview run with
                    // ContainersInfoMissing.
                    ShipmentEntity shipmentDetails = await _shipmentsDB.GetShipmentUserData(item.ShipDocID);
                    if (shipmentDetails == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                    }

                    ParameterValue TrackingNumber = new ParameterValue();
                    TrackingNumber.Value = shipmentDetails.TrackingNo;
                    report.Parameters["TrackingNumber"].Values.Add(TrackingNumber);

                    ParameterValue WayBillNumber = new ParameterValue();
                    WayBillNumber.Value = shipmentDetails.WayBillNo;
                    report.Parameters["WayBillNumber"].Values.Add(WayBillNumber);

                    ParameterValue ShipmentType = new ParameterValue();
                    ShipmentType.Value = shipmentDetails.Type;
                    report.Parameters["ShipmentType"].Values.Add(ShipmentType);

                    ParameterValue Reference = new ParameterValue();
                    Reference.Value = shipmentDetails.Reference;
                    report.Parameters["Reference"].Values.Add(Reference);

                    ParameterValue Vehicle = new ParameterValue();
                    Vehicle.Value = shipmentDetails.DelVehicleCode;
                    report.Parameters["Vehicle"].Values.Add(Vehicle);

                    ParameterValue Driver = new ParameterValue();
                    Driver.Value = shipmentDetails.DelDriverCode;
                    report.Parameters["Driver"].Values.Add(Driver);

                    ParameterValue Route = new ParameterValue();
                    Route.Value = shipmentDetails.DelRouteCode;
                    report.Parameters["Route"].Values.Add(Route);

                    ParameterValue Date = new ParameterValue();
                    Date.Value = shipmentDetails.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(Date);

                    ParameterValue RequiredDate = new ParameterValue();
                    RequiredDate.Value = shipmentDetails.Required.ToString("d");
                    report.Parameters["RequiredDate"].Values.Add(RequiredDate);

                    ParameterValue strWeightHeight = new ParameterValue();
                    // Same format as in PrintClick; for example, 1.234 for width becomes "W:
                    // 1.23".
                    strWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentDetails.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentDetails.VolH, 2)) + " D: " +
                                                      Convert.ToString(Math.Round(shipmentDetails.VolD, 2)) + " Cu: " + Convert.ToString(Math.Round(shipmentDetails.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentDetails.Weight, 2));
                    report.Parameters["strWeightHeight"].Values.Add(strWeightHeight);


                    // A new view model is created for each slip. The field is overwritten each
                    // time, so after the loop it holds the last slip's view model, or the batch
                    // list's if one was shown.
                    activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Print Packing Slips";
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    if (EventOpenActiveReportViewer != null)
                    {
                        // A true result updates the flags for this shipment ID. A false result, or
                        // no subscriber, leaves the flags unchanged.
                        if (EventOpenActiveReportViewer() == true)
                        {
                            UpdatePrintedEmailedFlag(item.ShipDocID);
                        }
                    }

                    try
                    {//Release ActiveReports resources
                        // Frees report resources before the next slip is prepared. Errors here are
                        // ignored.
                        if (report != null) { report = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }
                }

                if (PrintList)
                {
                    arPrintBatches reportArPrintBatches = new arPrintBatches();
                    dsPrintBatches printData = uFillDataBatchList();
                    int idx = printData.tblBatch.Rows.Count;
                    // Same schema-tolerant merge as in PrintClick, filling the batch report's
                    // dataset with the selected rows.
                    reportArPrintBatches.DsPrintBatches1.Merge(printData, true, MissingSchemaAction.Ignore);
                    reportArPrintBatches.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    reportArPrintBatches.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    reportArPrintBatches.RecordsCount.Value = idx.ToString();


                    activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Print Packing Slips Batch Report";
                    // The batch report object itself is passed to the viewer to load.
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(reportArPrintBatches);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    if (EventOpenActiveReportViewer != null)
                    {
                        // The result is ignored, so previewing the batch list updates no flags.
                        EventOpenActiveReportViewer();
                    }


                    try
                    {//Release ActiveReports resources
                        if (reportArPrintBatches != null) { reportArPrintBatches = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }
                }


                // Cleared first so that a VPN-mode reload triggered by RemoveFromPrinting can run.
                _isSuspendRefresh = false;

                // Even after a preview, the user is asked whether to mark the selection as
                // printed.
                RemoveFromPrinting();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isSuspendRefresh = false;
            }
        }

        /// <summary>
        /// Exports each selected slip to a PDF in the InternetCache folder, mails it through one
        /// Email instance to the customer's address and flags the shipment with true. If requested,
        /// the batch list is exported and mailed afterwards, and RemoveFromPrinting runs at the
        /// end. No printer setting is used here.
        /// </summary>
        private async void EmailClick()
        {
            if (ShipmentsEntities == null)
                return;

            if (ShipmentsEntities.Count == 0 || !(ShipmentsEntities.Where(x => x.IsSelected).Any()))
                return;

            bool PrintList = false;
            DialogResult dr = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (dr == DialogResult.Cancel)
                return;
            else if (dr == DialogResult.Yes)
                PrintList = true;
            else if (dr == DialogResult.No)
                PrintList = false;

            try
            {
                _isSuspendRefresh = true;
                // One Email instance is reused for every message in this run.
                Email email = new Email();

                //Load reports from the database to inspect if the need was modified
                FormsSets fs = new FormsSets(false, "");
                await fs.LoadDataDocuments();

                string formLocation = fs.SHNew;
                foreach (var item in ShipmentsEntities.Where(x => x.IsSelected))
                {
                    PageReport pageReport = new PageReport(new FileInfo(formLocation));
                    report = new PageDocument(pageReport);

                    pageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    //Additional handling for "< Multiple >" customer entries
                    bool isMulti = false;
                    if (item.CustomerName == "<MULTIPLE>")
                    {
                        isMulti = true;
                    }

                    // Here the customer record also supplies the recipient address used by
                    // SendMail below, as well as serving as the null check that can end the run.
                    CustomerEntity customerEntity = await _shipmentsDB.GetCustomerInfoForEmail((isMulti == true) ? item.ShipDocID : item.CustomerName, isMulti);

                    if (customerEntity == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                    }

                    CompanyEntity CompanyData = await _contractBillingDB.GetCompanyData();
                    if (CompanyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    ParameterValue CoName = new ParameterValue();
                    CoName.Value = CompanyData.Name;
                    report.Parameters["CoName"].Values.Add(CoName);

                    ParameterValue CoAddress1 = new ParameterValue();
                    CoAddress1.Value = CompanyData.Street1;
                    report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                    ParameterValue CoAddress2 = new ParameterValue();
                    CoAddress2.Value = CompanyData.Street2;
                    report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                    ParameterValue CoCity = new ParameterValue();
                    CoCity.Value = CompanyData.City;
                    report.Parameters["CoCity"].Values.Add(CoCity);

                    ParameterValue CoProvince = new ParameterValue();
                    CoProvince.Value = CompanyData.Province;
                    report.Parameters["CoProvince"].Values.Add(CoProvince);

                    ParameterValue CoPostal = new ParameterValue();
                    CoPostal.Value = CompanyData.Postal;
                    report.Parameters["CoPostal"].Values.Add(CoPostal);

                    ParameterValue CoPhone1 = new ParameterValue();
                    CoPhone1.Value = CompanyData.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                    ParameterValue CoPhone2 = new ParameterValue();
                    CoPhone2.Value = CompanyData.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                    ParameterValue CoFax = new ParameterValue();
                    CoFax.Value = CompanyData.Fax;
                    report.Parameters["CoFax"].Values.Add(CoFax);

                    ParameterValue CoEmail = new ParameterValue();
                    CoEmail.Value = CompanyData.Email;
                    report.Parameters["CoEmail"].Values.Add(CoEmail);

                    ParameterValue CoCK = new ParameterValue();
                    CoCK.Value = CompanyData.CK;
                    report.Parameters["CoCK"].Values.Add(CoCK);

                    ParameterValue CoVAT = new ParameterValue();
                    CoVAT.Value = CompanyData.VAT;
                    report.Parameters["CoVAT"].Values.Add(CoVAT);

                    ParameterValue ReportFooter = new ParameterValue();
                    ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                    ParameterValue SQDocNumbder = new ParameterValue();
                    SQDocNumbder.Value = item.ShipDocID;
                    report.Parameters["SQDocNumber"].Values.Add(SQDocNumbder);

                    ShipmentEntity shipmentDetails = await _shipmentsDB.GetShipmentUserData(item.ShipDocID);
                    if (shipmentDetails == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.ContainersInfoMissing);
                    }

                    ParameterValue TrackingNumber = new ParameterValue();
                    TrackingNumber.Value = shipmentDetails.TrackingNo;
                    report.Parameters["TrackingNumber"].Values.Add(TrackingNumber);

                    ParameterValue WayBillNumber = new ParameterValue();
                    WayBillNumber.Value = shipmentDetails.WayBillNo;
                    report.Parameters["WayBillNumber"].Values.Add(WayBillNumber);

                    ParameterValue ShipmentType = new ParameterValue();
                    ShipmentType.Value = shipmentDetails.Type;
                    report.Parameters["ShipmentType"].Values.Add(ShipmentType);

                    ParameterValue Reference = new ParameterValue();
                    Reference.Value = shipmentDetails.Reference;
                    report.Parameters["Reference"].Values.Add(Reference);

                    ParameterValue Vehicle = new ParameterValue();
                    Vehicle.Value = shipmentDetails.DelVehicleCode;
                    report.Parameters["Vehicle"].Values.Add(Vehicle);

                    ParameterValue Driver = new ParameterValue();
                    Driver.Value = shipmentDetails.DelDriverCode;
                    report.Parameters["Driver"].Values.Add(Driver);

                    ParameterValue Route = new ParameterValue();
                    Route.Value = shipmentDetails.DelRouteCode;
                    report.Parameters["Route"].Values.Add(Route);

                    ParameterValue Date = new ParameterValue();
                    Date.Value = shipmentDetails.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(Date);

                    ParameterValue RequiredDate = new ParameterValue();
                    RequiredDate.Value = shipmentDetails.Required.ToString("d");
                    report.Parameters["RequiredDate"].Values.Add(RequiredDate);

                    ParameterValue strWeightHeight = new ParameterValue();
                    strWeightHeight.Value = "W: " + Convert.ToString(Math.Round(shipmentDetails.VolW, 2)) + " H: " + Convert.ToString(Math.Round(shipmentDetails.VolH, 2)) + " D: " +
                                                      Convert.ToString(Math.Round(shipmentDetails.VolD, 2)) + " Cu: " + Convert.ToString(Math.Round(shipmentDetails.CuVol, 2)) + " Weight: " + Convert.ToString(Math.Round(shipmentDetails.Weight, 2));
                    report.Parameters["strWeightHeight"].Values.Add(strWeightHeight);

                    string _filePath;
                    // The file is named after the shipment ID; for example, ID "S10" gives
                    // "...\S10.pdf". Emailing the same shipment again writes to the same path.
                    _filePath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + item.ShipDocID + ".pdf";
                    PdfExport pdfReport1 = new PdfExport();
                    // The PDF is fully exported to disk before SendMail receives its path.
                    pdfReport1.Export(report, _filePath);

                    // The subject reads, for example, "Packing Slip S10 from " followed by the
                    // current company name. If SendMail throws, the outer catch ends the run with
                    // this shipment unflagged.
                    email.SendMail(customerEntity.Email, "Packing Slip " + item.ShipDocID + " from " + mSysVariables.PL_CurrentCompanyName, fs.WarehouseEmailPS, _filePath, null, null);

                    try
                    {//Release ActiveReports resources
                        if (report != null) { report = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }

                    try
                    {
                        // true is the flag value used for emailing, as in
                        // UpdatePrintedEmailedFlag. Failures are ignored so the remaining
                        // shipments are still sent.
                        await _shipmentsDB.UpdatePrintedFlagForShipments(item.ShipDocID, true);
                    }
                    catch
                    {
                    }
                }


                if (PrintList)
                {
                    arPrintBatches reportArPrintBatches = new arPrintBatches();
                    dsPrintBatches printData = uFillDataBatchList();
                    // Row count taken before the merge; it becomes the RecordsCount shown on the
                    // batch report.
                    int idx = printData.tblBatch.Rows.Count;
                    reportArPrintBatches.DsPrintBatches1.Merge(printData, true, MissingSchemaAction.Ignore);
                    reportArPrintBatches.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    reportArPrintBatches.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    reportArPrintBatches.RecordsCount.Value = idx.ToString();


                    //Set report for email attachment
                    Viewer reportViewer = new Viewer();
                    reportViewer.Name = "aViewer";
                    reportViewer.Dock = System.Windows.Forms.DockStyle.Fill;
                    string _filePath;
                    // A timestamp keeps batch PDFs from overwriting each other. "HH" is the
                    // 24-hour clock.
                    _filePath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\BatchListReport_PackSlip" + DateTime.Now.ToString("yyyyMMddHHmmss") + ".pdf";
                    // The document is attached to the viewer before Run, and the export then reads
                    // it back through reportViewer.Document once Run has produced the pages.
                    reportViewer.Document = reportArPrintBatches.Document;
                    reportArPrintBatches.Run(false);
                    PdfExport pdfReport2 = new PdfExport();
                    pdfReport2.Export(reportViewer.Document, _filePath);

                    // An empty first argument is passed where the slip messages pass the
                    // customer's address. The attachment is the timestamped batch PDF.
                    email.SendMail("", "Batch List Report from " + mSysVariables.PL_CurrentCompanyName, fs.WarehouseEmailPS, _filePath, null, null);


                    try
                    {//Release ActiveReports resources
                        if (reportArPrintBatches != null) { reportArPrintBatches = null; }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }
                }

                // Cleared before RemoveFromPrinting so that its reload is not blocked.
                _isSuspendRefresh = false;

                // After emailing, the user is still asked whether to mark the selection as
                // printed.
                RemoveFromPrinting();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isSuspendRefresh = false;
            }
        }

        /// <summary>
        /// Builds one tblBatch row per selected shipment for the batch list report.
        /// ShipmentsEntities must not be null; every caller checks this before calling. Any error
        /// is rethrown into the caller's catch, which ends that run.
        /// </summary>
        private dsPrintBatches uFillDataBatchList()
        {
            try
            {
                dsPrintBatches PrintData = new dsPrintBatches();

                // Fill data
                foreach (ShipmentEntity item in ShipmentsEntities.Where(x => x.IsSelected))
                {
                    // Values are set by column position, so the order ID, journal date, required
                    // date, user, customer and reference must match tblBatch's column order. Dates
                    // use ToShortDateString, which follows the current culture.
                    DataRow dr = PrintData.tblBatch.NewRow();
                    dr[0] = item.ShipDocID;
                    dr[1] = item.JournalDate.ToShortDateString();
                    dr[2] = item.Required.ToShortDateString();
                    dr[3] = item.UserName;
                    dr[4] = item.CustomerName;
                    dr[5] = item.Reference;
                    PrintData.tblBatch.Rows.Add(dr);
                }
                return PrintData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
