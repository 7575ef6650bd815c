/*
 * Lists shipping containers whose manifests are waiting to be printed, filtered by a picked
 * delivery vehicle and driver, and turns the rows the user ticks into manifest reports. The
 * constructor creates the repository objects, binds each relay command to a method and loads the
 * list once. The picker, reset and mark-printed actions reload it through GetPrintContainerData.
 * Print, preview and email each loop over the selected rows: they build a page report from the
 * form path that FormsSets loads and fill it with company data and row data. They then print it,
 * pass it to a viewer through an event, or export a PDF and mail it. While these loops run,
 * _isSuspendRefresh blocks reloads, and a run that finishes without error ends in
 * RemoveFromPrinting, which asks before flagging the selected containers as printed.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Microsoft.VisualBasic;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq.Expressions;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;
using System.Net.Http;
using Newtonsoft.Json;
using System.Linq;
using System.Threading.Tasks;
using Palladium.ViewModels.ReportViewer;
using GrapeCity.ActiveReports.Export.Excel;
using GrapeCity.ActiveReports.Export.Pdf;
using System.IO;
using GrapeCity.ActiveReports.Document;
using ParameterValue = GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue;

namespace Palladium.ViewModels.Warehouse
{
    /// <summary>
    /// Exposes ContainersEntities and SelectedContainerEntity for binding, the two delivery
    /// filters, and the commands that drive the screen. It reaches the UI only through MessageBox,
    /// ErrorDialog and its three events.
    /// </summary>
    public class PrintContainerManifestViewModel : BaseViewModel
    {
        #region Variables

        /// <summary>
        /// While true, GetPrintContainerData returns at once without querying. Print, preview and
        /// email raise it at the start of their work. They clear it again just before calling
        /// RemoveFromPrinting, so that call can reload the list, and once more in their finally
        /// blocks.
        /// </summary>
        private bool _isSuspendRefresh = false;
        private ObservableCollection<ContainerEntity> _containersEntities;
        private ContainerEntity _selectedContainerEntity;
        private PrintContainerManifestDB _printContainerManifestDB;
        private ShipmentContainersDB _shipmentContainersDB;
        private string _pickedDeliveryVehicle;
        private string _pickedDeliveryDriver;
        /// <summary>
        /// Holds the page document that the current loop iteration is building. Each selected
        /// container replaces it, and it is set back to null after printing, previewing or
        /// exporting. Report_LocateDataSource is attached to this object when the API path is
        /// active.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;

        /// <summary>
        /// Used here only to fetch the company record (GetCompanyData) whose fields fill the Co*
        /// report parameters.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        private ShipmentsDB _shipmentsDB;

        /// <summary>
        /// Set only by EmailData, and only to true, when a selected row's customer name is the
        /// "&lt;MULTIPLE&gt;" marker. It then stays true for every later row and every later call
        /// on this instance, so the email lookup keys on the container document id instead of the
        /// customer name.
        /// </summary>
        bool _isCustomerMultiple = false;

        public int RowSelectedcount = 0;
        /// <summary>
        /// Scratch counter for CheckAllItem, which sets it back to zero at the end of each call.
        /// </summary>
        private int _checkedItemCount;

        /// <summary>
        /// Signature of the event that PreviewData raises once per preview, handing over a viewer
        /// model that already holds the loaded document.
        /// </summary>
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        int reportPageCount = 0;
        /// <summary>
        /// Document built by LoadReportToExport, separate from the report field. It is the only
        /// document here whose page header and footer are limited to the first and last page.
        /// </summary>
        public PageDocument aReportExport;
        /// <summary>
        /// The handler shows a picker for the given delivery type. A true return value tells the
        /// caller to reload the container list. With several subscribers, C# returns the result of
        /// the last handler invoked.
        /// </summary>
        public delegate bool DlgtOpenDeliveryPickerForm(PL_DeliveryType deliveryType);
        public event DlgtOpenDeliveryPickerForm EventOpenDeliveryPickerForm;
        /// <summary>
        /// UpdatePrintedEmailedFlag reads this field. In this class it is assigned only in
        /// PreviewData's batch list branch. The per-container viewer model inside the preview loop
        /// is a local variable with the same name.
        /// </summary>
        private ActiveReportViewerViewModel activeReportViewerViewModel;
        public delegate void DlgtAPIReportSource();
        public event DlgtAPIReportSource EventAPIReport;
        #endregion

        #region Properties

        /// <summary>
        /// Replaced with a new collection on every successful reload, and set to null when a reload
        /// fails. For that reason the command methods check for null before reading it.
        /// </summary>
        public ObservableCollection<ContainerEntity> ContainersEntities
        {
            get { return _containersEntities; }
            set
            {
                _containersEntities = value;
                RaisePropertyChanged(() => ContainersEntities);
            }
        }

        /// <summary>
        /// The row under the cursor. ToggleSelectedChecked flips its IsSelected flag, which is
        /// separate from being the current row.
        /// </summary>
        public ContainerEntity SelectedContainerEntity
        {
            get { return _selectedContainerEntity; }
            set
            {
                _selectedContainerEntity = value;
                RaisePropertyChanged(() => SelectedContainerEntity);
            }
        }

        /// <summary>
        /// Passed as the vehicle filter on every reload. Reset sets it back to null.
        /// </summary>
        public string PickedDeliveryVehicle
        {
            get { return _pickedDeliveryVehicle; }
            set
            {
                _pickedDeliveryVehicle = value;
                RaisePropertyChanged(() => PickedDeliveryVehicle);
            }
        }

        /// <summary>
        /// Passed as the driver filter on every reload, next to the vehicle filter. Reset sets it
        /// back to null.
        /// </summary>
        public string PickedDeliveryDriver
        {
            get { return _pickedDeliveryDriver; }
            set
            {
                _pickedDeliveryDriver = value;
                RaisePropertyChanged(() => PickedDeliveryDriver);
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// All command properties below are assigned once in the constructor, each with no
        /// CanExecute predicate, so the commands are always enabled. Each target method guards
        /// itself against an empty list or an empty selection.
        /// </summary>
        public RelayCommand ToggleCheckedCommand { get; set; }

        public RelayCommand CheckAllCommand { get; set; }

        public RelayCommand RemoveFromPrintingCommand { get; set; }

        public RelayCommand PickDeliveryVehicleCommand { get; set; }

        public RelayCommand PickDeliveryDriverCommand { get; set; }

        public RelayCommand ResetCommand { get; set; }

        public RelayCommand PrintCommand { get; set; }

        public RelayCommand PreviewCommand { get; set; }

        public RelayCommand EmailCommand { get; set; }

        #endregion

        #region Constructors

        private List<ContainerEntity> containerSelectedList = new List<ContainerEntity>();

        /// <summary>
        /// The repositories are created before the commands are wired and before the first load,
        /// because GetPrintContainerData uses _printContainerManifestDB.
        /// </summary>
        public PrintContainerManifestViewModel()
        {
            _printContainerManifestDB = new PrintContainerManifestDB();
            _shipmentContainersDB = new ShipmentContainersDB();
            _contractBillingDB = new ContractBillingDB();
            _shipmentsDB = new ShipmentsDB();

            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            CheckAllCommand = new RelayCommand(CheckAllItem);
            RemoveFromPrintingCommand = new RelayCommand(RemoveFromPrinting);
            ResetCommand = new RelayCommand(Reset);
            PrintCommand = new RelayCommand(PrintData);
            PreviewCommand = new RelayCommand(PreviewData);
            EmailCommand = new RelayCommand(EmailData);
            PickDeliveryVehicleCommand = new RelayCommand(OpenDeliveryVehiclePicker);
            PickDeliveryDriverCommand = new RelayCommand(OpenDeliveryDriverPicker);

            // GetPrintContainerData is async void, so the constructor returns before the data
            // arrives. ContainersEntities stays null until the query completes, or for good if it
            // fails.
            GetPrintContainerData();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Does nothing when no handler is attached. Otherwise it asks the handler to pick a
        /// vehicle and reloads only when the handler returns true, so a cancelled pick leaves the
        /// list unchanged.
        /// </summary>
        private void OpenDeliveryVehiclePicker()
        {
            if (EventOpenDeliveryPickerForm != null)
            {
                if (EventOpenDeliveryPickerForm(PL_DeliveryType.Vehicle))
                    GetPrintContainerData();
            }
        }

        /// <summary>
        /// Same flow as the vehicle picker, but it passes PL_DeliveryType.Driver, so the handler
        /// shows the driver choice.
        /// </summary>
        private void OpenDeliveryDriverPicker()
        {
            if (EventOpenDeliveryPickerForm != null)
            {
                if (EventOpenDeliveryPickerForm(PL_DeliveryType.Driver))
                    GetPrintContainerData();
            }
        }

        /// <summary>
        /// Loads the grid rows for the current vehicle and driver filters. Because the method is
        /// async void, callers cannot await it, and every exception is handled here: the list is
        /// set to null and the error dialog is shown.
        /// </summary>
        private async void GetPrintContainerData()
        {
            // Reloads requested during a print, preview or email run are dropped, not queued.
            // Those runs reload afterwards through RemoveFromPrinting when VPN mode is on.
            if (_isSuspendRefresh)
                return;

            try
            {
                IEnumerable<ContainerEntity> res = await _printContainerManifestDB.GetPrintContainerData(PickedDeliveryVehicle, PickedDeliveryDriver);
                // A new collection replaces the old one, not updating it in place, so
                // RaisePropertyChanged fires once and the grid rebinds to the fresh rows.
                ContainersEntities = new ObservableCollection<ContainerEntity>(res);
            }
            catch (Exception ex)
            {
                ContainersEntities = null;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Marks every selected container as printed, after a Yes/No confirmation. It returns
        /// silently when the list is null or nothing is selected. Print, preview and email call it
        /// after their loops, so the user is asked once at the end of each run.
        /// </summary>
        private async void RemoveFromPrinting()
        {
            try
            {
                if (_containersEntities == null || !_containersEntities.Any(c => c.IsSelected))
                    return;

                if (MessageBox.Show(SystemVariables.SetDocumentPrintedConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    return;

                // The ids are joined into one string, with each id followed by a tilde. For
                // example, selected ids A1 and B2 produce "A1~B2~", including the trailing
                // separator.
                string DocNumbers = "";
                foreach (ContainerEntity container in _containersEntities.Where(c => c.IsSelected))
                {
                    DocNumbers = DocNumbers + container.CntDocID + "~";
                }
                // The whole selection goes to the repository in a single call, not one call per
                // container.
                await _printContainerManifestDB.SetContainerAsPrinted(DocNumbers);

                // The list reloads after marking only when the VPN mode setting is on. Otherwise
                // the grid keeps showing the rows it had.
                if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                    GetPrintContainerData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Acts as a select-all toggle. If every row is already selected it clears them all;
        /// otherwise it selects them all. For example, with 3 rows and 2 ticked, the count is 2,
        /// which is not 3, so all become ticked; the next call counts 3 and clears them. An empty
        /// list counts 0, which equals 0, so the clear branch runs and does nothing.
        /// </summary>
        private void CheckAllItem()
        {
            if (ContainersEntities != null)
            {
                foreach (var item in ContainersEntities)
                {
                    if (item.IsSelected)
                        _checkedItemCount++;
                }
                if (_checkedItemCount == ContainersEntities.Count())
                {
                    foreach (var item in ContainersEntities)
                    {
                        if (item.IsSelected)
                            item.IsSelected = false;
                    }
                }
                else
                {
                    foreach (var item in ContainersEntities)
                    {
                        if (!item.IsSelected)
                            item.IsSelected = true;
                    }
                }

            }
            // The reset sits outside the null check, so the counter always starts from zero on the
            // next call.
            _checkedItemCount = 0;
        }

        /// <summary>
        /// Flips only the current row's selection and does nothing when no row is current.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if (SelectedContainerEntity != null)
                SelectedContainerEntity.IsSelected = !SelectedContainerEntity.IsSelected;
        }

        /// <summary>
        /// The two setters raise property-change notifications before the reload runs with both
        /// filters set to null.
        /// </summary>
        private void Reset()
        {
            PickedDeliveryVehicle = null;
            PickedDeliveryDriver = null;
            GetPrintContainerData();
        }


        /// <summary>
        /// Prints one manifest per selected container, optionally followed by a batch list of the
        /// same rows. It returns without asking anything when the list is null or empty, or when
        /// nothing is selected.
        /// </summary>
        public async void PrintData()
        {

            if (ContainersEntities == null || ContainersEntities.Count == 0) return;
            if (ContainersEntities.Where(a => a.IsSelected).Count() == 0) return;

            bool isPrintList = false;

            // The question comes before any work. Cancel aborts the whole run; Yes adds the batch
            // list report after the manifests; No prints the manifests only.
            DialogResult res1 = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (res1 == DialogResult.Cancel) return;
            else if (res1 == DialogResult.Yes) isPrintList = true;
            else if (res1 == DialogResult.No) isPrintList = false;

            try
            {
                _isSuspendRefresh = true;
                string formLocation = string.Empty;

                // FormsSets supplies the form settings used below: MSNew is the layout file path
                // for the manifest report, and PrinterMS is the printer name to use.
                // LoadDataDocuments must finish before either is read.
                FormsSets fSets = new FormsSets(false, "");
                await fSets.LoadDataDocuments();
                
                formLocation = fSets.MSNew;

                // Containers that the repository still reports are used as the reference set. A
                // selected row whose CntDocID is missing from it aborts the whole run with
                // NoDataFoundException. Containers already printed in earlier iterations stay
                // printed.
                IEnumerable<ContainerEntity> cList = await _printContainerManifestDB.GetContainerItem();
                List<ContainerEntity> containerEntities = new List<ContainerEntity>(cList);

                if (ContainersEntities != null)
                {
                    foreach (ContainerEntity item in ContainersEntities.Where(a => a.IsSelected))
                    {
                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)

                        {

                            throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                        }

                        // The layout is loaded from file again for every container. Because
                        // parameter values are appended with Values.Add, a fresh document keeps
                        // one container's values from piling onto the next one's.
                        var pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                        this.report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

                        // In API mode the report's data arrives through the LocateDataSource
                        // handler. Otherwise the report's first data source connects directly with
                        // the current connection string.
                        if (SharedConstants.IsApiAvail)
                        {
                            this.report.LocateDataSource += new GrapeCity.ActiveReports.LocateDataSourceEventHandler(Report_LocateDataSource);
                        }
                        else
                        {
                            this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;
                        }

                        // The company record is fetched again for each container. A null result
                        // aborts the run with CompanyInfoMissing.
                        CompanyEntity ci = await _contractBillingDB.GetCompanyData();

                        if (ci == null)
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);


                        // Each report parameter receives exactly one ParameterValue. The quoted
                        // names must match parameters defined in the layout file at formLocation.
                        ParameterValue objCoName = new ParameterValue();
                        objCoName.Value = ci.Name;
                        report.Parameters["CoName"].Values.Add(objCoName);

                        ParameterValue objCoAddress1 = new ParameterValue();
                        objCoAddress1.Value = ci.Street1;
                        report.Parameters["CoAddress1"].Values.Add(objCoAddress1);

                        ParameterValue objCoAddress2 = new ParameterValue();
                        objCoAddress2.Value = ci.Street2;
                        report.Parameters["CoAddress2"].Values.Add(objCoAddress2);

                        ParameterValue objCoCity = new ParameterValue();
                        objCoCity.Value = ci.City;
                        report.Parameters["CoCity"].Values.Add(objCoCity);

                        ParameterValue objCoProvince = new ParameterValue();
                        objCoProvince.Value = ci.Province;
                        report.Parameters["CoProvince"].Values.Add(objCoProvince);

                        ParameterValue objCoPostal = new ParameterValue();
                        objCoPostal.Value = ci.Postal;
                        report.Parameters["CoPostal"].Values.Add(objCoPostal);

                        ParameterValue objCoPhone1 = new ParameterValue();
                        objCoPhone1.Value = ci.Phone1;
                        report.Parameters["CoPhone1"].Values.Add(objCoPhone1);

                        ParameterValue objCoPhone2 = new ParameterValue();
                        objCoPhone2.Value = ci.Phone2;
                        report.Parameters["CoPhone2"].Values.Add(objCoPhone2);

                        ParameterValue objCoFax = new ParameterValue();
                        objCoFax.Value = ci.Fax;
                        report.Parameters["CoFax"].Values.Add(objCoFax);

                        ParameterValue objCoEmail = new ParameterValue();
                        objCoEmail.Value = ci.Email;
                        report.Parameters["CoEmail"].Values.Add(objCoEmail);

                        ParameterValue objCoCK = new ParameterValue();
                        objCoCK.Value = ci.CK;
                        report.Parameters["CoCK"].Values.Add(objCoCK);

                        ParameterValue objCoVAT = new ParameterValue();
                        objCoVAT.Value = ci.VAT;
                        report.Parameters["CoVAT"].Values.Add(objCoVAT);

                        // Carries the row's container document id into the layout as SQDocNumber.
                        ParameterValue objSQDocNumber = new ParameterValue();
                        objSQDocNumber.Value = item.CntDocID;
                        report.Parameters["SQDocNumber"].Values.Add(objSQDocNumber);

                        ParameterValue objReportFooter = new ParameterValue();
                        objReportFooter.Value = SystemVariables.PL_ReportFooter;
                        report.Parameters["ReportFooter"].Values.Add(objReportFooter);


                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)

                        {

                            throw new NoDataFoundException(ExceptionMessage.ContainerInfoMissing);
                        }


                        // The shipment fields below come from the grid row itself, not from the
                        // repository list fetched above.
                        ParameterValue objTrackingNumber = new ParameterValue();
                        objTrackingNumber.Value = item.TrackingNo;
                        report.Parameters["TrackingNumber"].Values.Add(objTrackingNumber);
                        ParameterValue objWayBillNumber = new ParameterValue();
                        objWayBillNumber.Value = item.WayBillNo;
                        report.Parameters["WayBillNumber"].Values.Add(objWayBillNumber);
                        ParameterValue objShipmentType = new ParameterValue();
                        objShipmentType.Value = item.Type;
                        report.Parameters["ShipmentType"].Values.Add(objShipmentType);
                        ParameterValue objReference = new ParameterValue();
                        objReference.Value = item.Reference;
                        report.Parameters["Reference"].Values.Add(objReference);
                        ParameterValue objVehicle = new ParameterValue();
                        objVehicle.Value = item.DeliveryVehicleCode;
                        report.Parameters["Vehicle"].Values.Add(objVehicle);
                        ParameterValue objDriver = new ParameterValue();
                        objDriver.Value = item.DeliveryDriverCode;
                        report.Parameters["Driver"].Values.Add(objDriver);
                        ParameterValue objRoute = new ParameterValue();
                        objRoute.Value = item.DeliveryRouteCode;
                        report.Parameters["Route"].Values.Add(objRoute);
                        ParameterValue objDate = new ParameterValue();
                        // The "G" format gives the general date with long time in the current
                        // culture, so the printed text depends on the machine's regional settings.
                        objDate.Value = item.JournalDate.ToString("G");
                        report.Parameters["Date"].Values.Add(objDate);
                        ParameterValue objRequiredDate = new ParameterValue();
                        objRequiredDate.Value = item.Required.ToString("G");
                        report.Parameters["RequiredDate"].Values.Add(objRequiredDate);
                        ParameterValue objstrNote = new ParameterValue();
                        objstrNote.Value = item.Notes;
                        report.Parameters["strNote"].Values.Add(objstrNote);

                        // Zero measurements are replaced with 00.00m, a decimal with scale 2.
                        // After rounding, a zero then prints as "0.00" rather than "0". These
                        // assignments change the row objects in the grid. The preview and email
                        // paths have no such step, so a zero there prints however the stored value
                        // formats.
                        ParameterValue objstrWeightHeight = new ParameterValue();
                        if (item.VolW == 0) item.VolW = 00.00m;
                        if (item.VolD == 0) item.VolD = 00.00m;
                        if (item.VolH == 0) item.VolH = 00.00m;
                        if (item.CubeVolume == 0) item.CubeVolume = 00.00m;
                        if (item.Weight == 0) item.Weight = 00.00m;

                        // Builds one line with the dimensions in W, H, D order, then cube and
                        // weight, each rounded to 2 places. For example, with a dot as decimal
                        // separator, VolW 1.234, VolH 2, VolD 0.5, cube 1.2345 and weight 10.456
                        // give "W: 1.23 H: 2 D: 0.5 Cu: 1.23 Weight: 10.46". Rounding does not pad
                        // digits, so 2 stays "2".
                        objstrWeightHeight.Value = "W: " + Convert.ToString(Math.Round(item.VolW, 2)) + " H: " + Convert.ToString(Math.Round(item.VolH, 2)) + " D: " + Convert.ToString(Math.Round(item.VolD, 2))
                            + " Cu: " + Convert.ToString(Math.Round(item.CubeVolume, 2)) + " Weight: " + Convert.ToString(Math.Round(item.Weight, 2));
                        report.Parameters["strWeightHeight"].Values.Add(objstrWeightHeight);

                        // The printer is set only when a manifest printer is configured. A name
                        // the report rejects is rethrown as InvalidPrinterException, which ends
                        // the run through the outer catch.
                        if (!String.IsNullOrEmpty(fSets.PrinterMS))
                        {
                            try
                            {
                                report.Printer.PrinterName = fSets.PrinterMS;     
                            }
                            catch (Exception)
                            {

                                throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(fSets.PrinterMS);
                            }
                        }
                        // Sends the finished document for this container to the printer before the
                        // next container is built.
                        GrapeCity.ActiveReports.PrintExtension.Print(this.report, false, false);

                        try
                        {
                            // False is the print variant of the flag update; the email paths pass
                            // true. A failed update is ignored, so it does not stop the remaining
                            // containers.
                            await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(item.CntDocID, false);
                        }
                        catch
                        {
                            //Do nothing
                        }

                        //Dispose of the report object
                        try
                        {
                            if (this.report != null)
                                this.report = null;

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            // WaitForPendingFinalizers runs before Collect, so finalizers queued
                            // by earlier collections complete before the new collection starts.
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }

                    }

                    // The batch list is produced once, after every selected container has been
                    // printed.
                    if (isPrintList)
                    {
                        //Print BatchList                
                        arPrintBatches areport = new arPrintBatches();
                        // Builds the batch rows from the current selection in the grid, not from
                        // the repository list.
                        dsPrintBatches ds = uFillDataBatchList();


                        int recCount = ds.tblBatch.Rows.Count;
                        // With MissingSchemaAction.Ignore, columns of ds that the report's own
                        // dataset lacks are dropped rather than added. With preserveChanges set to
                        // true, existing rows in the report dataset keep their current values on
                        // conflict.
                        areport.DsPrintBatches1.Merge(ds, true, MissingSchemaAction.Ignore);
                        areport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        areport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        // The record count equals the number of selected rows, because
                        // uFillDataBatchList adds one row per selected container.
                        areport.RecordsCount.Value = recCount.ToString();
                        // Run renders the section report into areport.Document, which the next
                        // line then prints.
                        areport.Run(false);
                        GrapeCity.ActiveReports.PrintExtension.Print(areport.Document, false, false);



                        //Dispose of the report object
                        try
                        {
                            if (areport != null)
                                areport = null;

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }
                    }

                }
                // The flag is cleared before RemoveFromPrinting, so its VPN-mode reload is not
                // skipped. RemoveFromPrinting asks its confirmation synchronously, before its
                // first await.
                _isSuspendRefresh = false;
                RemoveFromPrinting();
            }
            catch (Exception ex)
            {
                // The return in the catch still lets the finally block run, so the flag is cleared
                // after a failure too.
                ErrorDialog.ShowDialog(ex);
                return;
            }
            finally
            {
                _isSuspendRefresh = false;
            }


            _isSuspendRefresh = false;
        }

        /// <summary>
        /// Attached only on the API path of PrintData. It assigns to args.Data what the
        /// repository's GetContainerData returns when given an empty document number.
        /// </summary>
        public void Report_LocateDataSource(object sender, GrapeCity.ActiveReports.LocateDataSourceEventArgs args)
        {
            args.Data = _printContainerManifestDB.GetContainerData(string.Empty);

        }

        /// <summary>
        /// Always queries with an empty string, whatever DocNumber is passed in.
        /// </summary>
        public Task<DataSet> GetContainerData(string DocNumber)
        {
            return _printContainerManifestDB.GetContainerData(string.Empty);

        }
        /// <summary>
        /// Same selection checks, question and parameter filling as PrintData, but each manifest is
        /// handed to a viewer through EventOpenActiveReportView instead of being printed. There is
        /// no API branch here: the first data source always uses the current connection string.
        /// </summary>
        public async void PreviewData()
        {
            if (ContainersEntities == null || ContainersEntities.Count == 0) return;
            if (ContainersEntities.Where(a => a.IsSelected).Count() == 0) return;

            bool isPrintList = false;
            DialogResult res1 = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (res1 == DialogResult.Cancel) return;
            else if (res1 == DialogResult.Yes) isPrintList = true;
            else if (res1 == DialogResult.No) isPrintList = false;

            try
            {

                _isSuspendRefresh = true;
                string formLocation = string.Empty;

                FormsSets fSets = new FormsSets(false, "");
                await fSets.LoadDataDocuments();
                
                formLocation = fSets.MSNew;

                IEnumerable<ContainerEntity> cList = await _printContainerManifestDB.GetContainerItem();
                List<ContainerEntity> containerEntities = new List<ContainerEntity>(cList);


                if (containerEntities != null)
                {
                    // Iterates the grid rows; the empty-list guard at the top covers a null
                    // ContainersEntities.
                    foreach (ContainerEntity item in ContainersEntities.Where(a => a.IsSelected))

                    {
                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)
                        {

                            throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                        }


                        // Builds aReportExport with the first-page header and last-page footer
                        // settings. The call is not awaited, so this loop goes on building its own
                        // report document while that method fetches company data.
                        LoadReportToExport(formLocation, item, containerEntities);

                        var pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                        this.report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);
                        // Unlike PrintData, preview never uses the LocateDataSource handler; it
                        // connects directly.
                        this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                        CompanyEntity ci = await _contractBillingDB.GetCompanyData();

                        if (ci == null)
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);


                        ParameterValue objCoName = new ParameterValue();
                        objCoName.Value = ci.Name;
                        report.Parameters["CoName"].Values.Add(objCoName);

                        ParameterValue objCoAddress1 = new ParameterValue();
                        objCoAddress1.Value = ci.Street1;
                        report.Parameters["CoAddress1"].Values.Add(objCoAddress1);

                        ParameterValue objCoAddress2 = new ParameterValue();
                        objCoAddress2.Value = ci.Street2;
                        report.Parameters["CoAddress2"].Values.Add(objCoAddress2);

                        ParameterValue objCoCity = new ParameterValue();
                        objCoCity.Value = ci.City;
                        report.Parameters["CoCity"].Values.Add(objCoCity);

                        ParameterValue objCoProvince = new ParameterValue();
                        objCoProvince.Value = ci.Province;
                        report.Parameters["CoProvince"].Values.Add(objCoProvince);

                        ParameterValue objCoPostal = new ParameterValue();
                        objCoPostal.Value = ci.Postal;
                        report.Parameters["CoPostal"].Values.Add(objCoPostal);

                        ParameterValue objCoPhone1 = new ParameterValue();
                        objCoPhone1.Value = ci.Phone1;
                        report.Parameters["CoPhone1"].Values.Add(objCoPhone1);

                        ParameterValue objCoPhone2 = new ParameterValue();
                        objCoPhone2.Value = ci.Phone2;
                        report.Parameters["CoPhone2"].Values.Add(objCoPhone2);

                        ParameterValue objCoFax = new ParameterValue();
                        objCoFax.Value = ci.Fax;
                        report.Parameters["CoFax"].Values.Add(objCoFax);

                        ParameterValue objCoEmail = new ParameterValue();
                        objCoEmail.Value = ci.Email;
                        report.Parameters["CoEmail"].Values.Add(objCoEmail);

                        ParameterValue objCoCK = new ParameterValue();
                        objCoCK.Value = ci.CK;
                        report.Parameters["CoCK"].Values.Add(objCoCK);

                        ParameterValue objCoVAT = new ParameterValue();
                        objCoVAT.Value = ci.VAT;
                        report.Parameters["CoVAT"].Values.Add(objCoVAT);

                        ParameterValue objSQDocNumber = new ParameterValue();
                        objSQDocNumber.Value = item.CntDocID;
                        report.Parameters["SQDocNumber"].Values.Add(objSQDocNumber);

                        ParameterValue objReportFooter = new ParameterValue();
                        objReportFooter.Value = SystemVariables.PL_ReportFooter;
                        report.Parameters["ReportFooter"].Values.Add(objReportFooter);


                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)
                        {

                            throw new NoDataFoundException(ExceptionMessage.ContainerInfoMissing);
                        }


                        ParameterValue objTrackingNumber = new ParameterValue();
                        objTrackingNumber.Value = item.TrackingNo;
                        report.Parameters["TrackingNumber"].Values.Add(objTrackingNumber);
                        ParameterValue objWayBillNumber = new ParameterValue();
                        objWayBillNumber.Value = item.WayBillNo;
                        report.Parameters["WayBillNumber"].Values.Add(objWayBillNumber);
                        ParameterValue objShipmentType = new ParameterValue();
                        objShipmentType.Value = item.Type;
                        report.Parameters["ShipmentType"].Values.Add(objShipmentType);
                        ParameterValue objReference = new ParameterValue();
                        objReference.Value = item.Reference;
                        report.Parameters["Reference"].Values.Add(objReference);
                        ParameterValue objVehicle = new ParameterValue();
                        objVehicle.Value = item.DeliveryVehicleCode;
                        report.Parameters["Vehicle"].Values.Add(objVehicle);
                        ParameterValue objDriver = new ParameterValue();
                        objDriver.Value = item.DeliveryDriverCode;
                        report.Parameters["Driver"].Values.Add(objDriver);
                        ParameterValue objRoute = new ParameterValue();
                        objRoute.Value = item.DeliveryRouteCode;
                        report.Parameters["Route"].Values.Add(objRoute);
                        ParameterValue objDate = new ParameterValue();
                        objDate.Value = item.JournalDate.ToString("G");
                        report.Parameters["Date"].Values.Add(objDate);
                        ParameterValue objRequiredDate = new ParameterValue();
                        objRequiredDate.Value = item.Required.ToString("G");
                        report.Parameters["RequiredDate"].Values.Add(objRequiredDate);
                        ParameterValue objstrNote = new ParameterValue();
                        objstrNote.Value = item.Notes;
                        report.Parameters["strNote"].Values.Add(objstrNote);

                        ParameterValue objstrWeightHeight = new ParameterValue();
                        // No zero substitution happens here, so each value prints with whatever
                        // scale the decimal already has after rounding.
                        objstrWeightHeight.Value = "W: " + Math.Round(item.VolW, 2) + " H: " + Math.Round(item.VolH, 2) + " D: " + Math.Round(item.VolD, 2)
                            + " Cu: " + Math.Round(item.CubeVolume, 2) + " Weight: " + Math.Round(item.Weight, 2);
                        report.Parameters["strWeightHeight"].Values.Add(objstrWeightHeight);

                        // A new viewer model is created for each container, so every preview opens
                        // in its own viewer window instance.
                        ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Print Container Manifests";
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        activeReportViewerViewModel.objUserControl = this;
                        activeReportViewerViewModel.ReportFilterName = "PrintContainerManifests";
                        // Without a subscriber the document is built and then dropped, and nothing
                        // is shown.
                        if (EventOpenActiveReportView != null) EventOpenActiveReportView(activeReportViewerViewModel);

                        // Runs right after the event returns. It reads the field named
                        // activeReportViewerViewModel, not the local viewer model created above.
                        UpdatePrintedEmailedFlag(item.CntDocID);

                        //Dispose of the report object
                        try
                        {
                            if (this.report != null)
                                this.report = null;

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }

                    }

                    //Print BatchList
                    if (isPrintList)
                    {
                        //Print BatchList                
                        arPrintBatches areport = new arPrintBatches();
                        dsPrintBatches ds = uFillDataBatchList();


                        int recCount = ds.tblBatch.Rows.Count;
                        areport.DsPrintBatches1.Merge(ds, true, MissingSchemaAction.Ignore);
                        areport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        areport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        areport.RecordsCount.Value = recCount.ToString();
                        // This assignment targets the field, so it is the object that later
                        // UpdatePrintedEmailedFlag calls inspect.
                        activeReportViewerViewModel = new ActiveReportViewerViewModel();
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Print Container Manifests Batch Report";
                        // The section report is loaded without calling Run first, unlike in the
                        // print and email paths.
                        activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(areport);
                        activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                        if (EventOpenActiveReportView != null) EventOpenActiveReportView(activeReportViewerViewModel);


                        //Dispose of the report object
                        try
                        {
                            if (areport != null)
                            {
                                areport = null;
                            }

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }

                    }

                }
                // Clears the flag before RemoveFromPrinting so that its reload can run, mirroring
                // PrintData.
                _isSuspendRefresh = false;
                RemoveFromPrinting();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            finally
            {
                _isSuspendRefresh = false;
            }
        }

        /// <summary>
        /// Does nothing when the field is null. An IsPrinted viewer sets the printed flag with
        /// false; an IsEmailed viewer sets it with true; both updates run if both are set. Errors
        /// from either update are ignored.
        /// </summary>
        public async void UpdatePrintedEmailedFlag(string docNumber)
        {
            if (activeReportViewerViewModel != null)
            {
                if (activeReportViewerViewModel.IsPrinted)
                {
                    try
                    {
                        await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(docNumber, false);
                    }
                    catch
                    {
                        //Do nothing
                    }
                }
                if (activeReportViewerViewModel.IsEmailed)
                {
                    try
                    {
                        await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(docNumber, true);
                    }
                    catch (Exception ex)
                    {
                        //Do nothing
                    }
                }
            }
        }

        /// <summary>
        /// For each selected container, exports the manifest as a PDF into the internet cache
        /// folder and mails it to the customer's address. It can then mail a batch list PDF. It has
        /// the same guards and question as PrintData and PreviewData.
        /// </summary>
        public async void EmailData()
        {
            if (ContainersEntities == null || ContainersEntities.Count == 0) return;
            if (ContainersEntities.Where(a => a.IsSelected).Count() == 0) return;

            bool isPrintList = false;
            DialogResult res1 = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (res1 == DialogResult.Cancel) return;
            else if (res1 == DialogResult.Yes) isPrintList = true;
            else if (res1 == DialogResult.No) isPrintList = false;

            string fileName = string.Empty;
            try
            {

                _isSuspendRefresh = true;
                string formLocation = string.Empty;

                // A single Email object is shared by every message in this run.
                Email e = new Email();


                FormsSets fSets = new FormsSets(false, "");
                await fSets.LoadDataDocuments();
                
                formLocation = fSets.MSNew;


                IEnumerable<ContainerEntity> cList = await _printContainerManifestDB.GetContainerItem();
                List<ContainerEntity> containerEntities = new List<ContainerEntity>(cList);

                if (containerEntities != null)
                {
                    foreach (ContainerEntity item in ContainersEntities.Where(a => a.IsSelected))

                    {
                        // The "<MULTIPLE>" marker changes how the recipient is looked up below.
                        // The flag is never cleared, so it also affects the later rows.
                        if (item.CustomerName == "<MULTIPLE>")
                        {
                            _isCustomerMultiple = true;
                        }

                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)
                        {

                            throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                        }


                        var pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                        this.report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);
                        // Email, like preview, always connects the report directly with the
                        // current connection string.
                        this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                        CompanyEntity ci = await _contractBillingDB.GetCompanyData();

                        if (ci == null)
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);


                        ParameterValue objCoName = new ParameterValue();
                        objCoName.Value = ci.Name;
                        report.Parameters["CoName"].Values.Add(objCoName);

                        ParameterValue objCoAddress1 = new ParameterValue();
                        objCoAddress1.Value = ci.Street1;
                        report.Parameters["CoAddress1"].Values.Add(objCoAddress1);

                        ParameterValue objCoAddress2 = new ParameterValue();
                        objCoAddress2.Value = ci.Street2;
                        report.Parameters["CoAddress2"].Values.Add(objCoAddress2);

                        ParameterValue objCoCity = new ParameterValue();
                        objCoCity.Value = ci.City;
                        report.Parameters["CoCity"].Values.Add(objCoCity);

                        ParameterValue objCoProvince = new ParameterValue();
                        objCoProvince.Value = ci.Province;
                        report.Parameters["CoProvince"].Values.Add(objCoProvince);

                        ParameterValue objCoPostal = new ParameterValue();
                        objCoPostal.Value = ci.Postal;
                        report.Parameters["CoPostal"].Values.Add(objCoPostal);

                        ParameterValue objCoPhone1 = new ParameterValue();
                        objCoPhone1.Value = ci.Phone1;
                        report.Parameters["CoPhone1"].Values.Add(objCoPhone1);

                        ParameterValue objCoPhone2 = new ParameterValue();
                        objCoPhone2.Value = ci.Phone2;
                        report.Parameters["CoPhone2"].Values.Add(objCoPhone2);

                        ParameterValue objCoFax = new ParameterValue();
                        objCoFax.Value = ci.Fax;
                        report.Parameters["CoFax"].Values.Add(objCoFax);

                        ParameterValue objCoEmail = new ParameterValue();
                        objCoEmail.Value = ci.Email;
                        report.Parameters["CoEmail"].Values.Add(objCoEmail);

                        ParameterValue objCoCK = new ParameterValue();
                        objCoCK.Value = ci.CK;
                        report.Parameters["CoCK"].Values.Add(objCoCK);

                        ParameterValue objCoVAT = new ParameterValue();
                        objCoVAT.Value = ci.VAT;
                        report.Parameters["CoVAT"].Values.Add(objCoVAT);

                        ParameterValue objSQDocNumber = new ParameterValue();
                        objSQDocNumber.Value = item.CntDocID;
                        report.Parameters["SQDocNumber"].Values.Add(objSQDocNumber);

                        ParameterValue objReportFooter = new ParameterValue();
                        objReportFooter.Value = SystemVariables.PL_ReportFooter;
                        report.Parameters["ReportFooter"].Values.Add(objReportFooter);


                        if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)
                        {

                            throw new NoDataFoundException(ExceptionMessage.ContainerInfoMissing);
                        }


                        ParameterValue objTrackingNumber = new ParameterValue();
                        objTrackingNumber.Value = item.TrackingNo;
                        report.Parameters["TrackingNumber"].Values.Add(objTrackingNumber);
                        ParameterValue objWayBillNumber = new ParameterValue();
                        objWayBillNumber.Value = item.WayBillNo;
                        report.Parameters["WayBillNumber"].Values.Add(objWayBillNumber);
                        ParameterValue objShipmentType = new ParameterValue();
                        objShipmentType.Value = item.Type;
                        report.Parameters["ShipmentType"].Values.Add(objShipmentType);
                        ParameterValue objReference = new ParameterValue();
                        objReference.Value = item.Reference;
                        report.Parameters["Reference"].Values.Add(objReference);
                        ParameterValue objVehicle = new ParameterValue();
                        objVehicle.Value = item.DeliveryVehicleCode;
                        report.Parameters["Vehicle"].Values.Add(objVehicle);
                        ParameterValue objDriver = new ParameterValue();
                        objDriver.Value = item.DeliveryDriverCode;
                        report.Parameters["Driver"].Values.Add(objDriver);
                        ParameterValue objRoute = new ParameterValue();
                        objRoute.Value = item.DeliveryRouteCode;
                        report.Parameters["Route"].Values.Add(objRoute);
                        ParameterValue objDate = new ParameterValue();
                        objDate.Value = item.JournalDate.ToString("G");
                        report.Parameters["Date"].Values.Add(objDate);
                        ParameterValue objRequiredDate = new ParameterValue();
                        objRequiredDate.Value = item.Required.ToString("G");
                        report.Parameters["RequiredDate"].Values.Add(objRequiredDate);
                        ParameterValue objstrNote = new ParameterValue();
                        objstrNote.Value = item.Notes;
                        report.Parameters["strNote"].Values.Add(objstrNote);

                        ParameterValue objstrWeightHeight = new ParameterValue();
                        objstrWeightHeight.Value = "W: " + Math.Round(item.VolW, 2) + " H: " + Math.Round(item.VolH, 2) + " D: " + Math.Round(item.VolD, 2)
                            + " Cu: " + Math.Round(item.CubeVolume, 2) + " Weight: " + Math.Round(item.Weight, 2);
                        report.Parameters["strWeightHeight"].Values.Add(objstrWeightHeight);

                        // PDFs are written to the current user's internet cache folder.
                        string tempDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache);
                        // The file name is the cleaned company name, a space, then the document
                        // id. For example, company ABC and container C100 give "<cache>\ABC
                        // C100.pdf", so repeating a run reuses the same path.
                        fileName = tempDir + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + item.CntDocID + ".pdf";

                        // When the multiple-customer flag is set, the lookup uses the container
                        // document id instead of the customer name. The flag is also passed to the
                        // repository so it knows which kind of key it receives.
                        string id = _isCustomerMultiple ? item.CntDocID : item.CustomerName;
                        

                        // If the lookup returns null, reading ce.Email below throws, and the outer
                        // catch ends the run.
                        CustomerEntity ce = await _shipmentsDB.GetCustomerInfoForEmail(id, _isCustomerMultiple);

                        // Company mail options are loaded again before every send.
                        await e.GetCompanyOptions();

                        GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport pdf = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();

                        // The export must finish writing the file before SendMail attaches it.
                        pdf.Export(this.report, fileName);

                        // Sends to the customer's address, with a subject built from the document
                        // id and company name, the WarehouseEmailMF setting and the exported PDF
                        // path.
                        e.SendMail(ce.Email, "Manifest " + item.CntDocID + " from " + mSysVariables.PL_CurrentCompanyName, fSets.WarehouseEmailMF, fileName);


                        //Dispose of the report object
                        try
                        {
                            if (this.report != null)
                                this.report = null;

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }

                        try
                        {
                            // True is the email variant of the flag update; failures are ignored,
                            // as in the other paths.
                            await _shipmentContainersDB.UpdatePrintedFlagForShipmentContainer(item.CntDocID, true);
                        }
                        catch (Exception ex)
                        {
                            //Do nothing
                        }
                    }



                    // Prepare to email batchlist
                    if (isPrintList)
                    {
                        //Print BatchList                
                        arPrintBatches areport = new arPrintBatches();
                        // Builds the batch list from the same selected rows that were emailed
                        // above.
                        dsPrintBatches ds = uFillDataBatchList();


                        int recCount = ds.tblBatch.Rows.Count;
                        areport.DsPrintBatches1.Merge(ds, true, MissingSchemaAction.Ignore);
                        areport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        areport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        areport.RecordsCount.Value = recCount.ToString();

                        // This viewer is never shown. It only holds the batch document so it can
                        // be passed to the PDF export.
                        GrapeCity.ActiveReports.Viewer.Win.Viewer aViewer = new GrapeCity.ActiveReports.Viewer.Win.Viewer();
                        aViewer.Name = "aViewer";
                        aViewer.Dock = DockStyle.Fill;


                        // The "HH" in the format is the 24-hour clock.
                        string tempPDF = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + "\\BatchListReport_ContainerMenifest" + System.DateTime.Now.ToString("yyyyMMddHHmmss") + ".pdf";
                        // Run renders pages into areport.Document, the same object the viewer now
                        // holds, so the export that follows sees the rendered pages.
                        aViewer.Document = areport.Document;
                        areport.Run(false);

                        GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport pdf = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();

                        pdf.Export(aViewer.Document, tempPDF);

                        // The batch list goes out with an empty recipient and the WarehouseEmailPS
                        // setting, unlike the per-container mails, which use the customer's
                        // address.
                        e.SendMail("", "Batch List Report from" + mSysVariables.PL_CurrentCompanyName, fSets.WarehouseEmailPS, tempPDF);

                        //Dispose of the report object
                        try
                        {
                            if (areport != null)
                                areport = null;

                            //Run the garbage collector immediately to force all report resources to be released
                            System.GC.WaitForPendingFinalizers();
                            System.GC.Collect();
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }
                    }

                    // Here the reset and the mark-printed step sit inside the block for the
                    // reference list, which is always non-null at this point.
                    _isSuspendRefresh = false;
                    RemoveFromPrinting();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            finally
            {
                _isSuspendRefresh = false;
            }
        }

        /// <summary>
        /// Turns the selected grid rows into tblBatch rows, in grid order, filling columns by
        /// position. The order is document id, short journal date, short required date, user name,
        /// customer name, reference, and it must match the tblBatch column order. Callers reach
        /// this only after their guards, so ContainersEntities is never null here.
        /// </summary>
        private dsPrintBatches uFillDataBatchList()
        {
            try
            {
                dsPrintBatches ds = new dsPrintBatches();
                //Filling Data Set from grid                      
                foreach (var item in ContainersEntities.Where(x => x.IsSelected))
                {
                    DataRow row = ds.tblBatch.NewRow();
                    row[0] = item.CntDocID;
                    row[1] = item.JournalDate.ToShortDateString();
                    row[2] = item.Required.ToShortDateString();
                    row[3] = item.UserName;
                    row[4] = item.CustomerName;
                    row[5] = item.Reference;
                    ds.tblBatch.Rows.Add(row);
                }
                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds aReportExport for one container with the same parameter set that the print,
        /// preview and email loops fill. It additionally limits the page header to the first page
        /// and the page footer to the last page. It throws CompanyInfoMissing or
        /// ContainerInfoMissing under the same conditions as those loops.
        /// </summary>
        public async void LoadReportToExport(string formLocation, ContainerEntity item, List<ContainerEntity> containerEntities)
        {
            // Resets the page counter each time a new export document is built.
            reportPageCount = 0;
            var report = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
            aReportExport = new GrapeCity.ActiveReports.Document.PageDocument(report);
            // The export document connects directly with the current connection string, like
            // preview and email.
            aReportExport.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;


            CompanyEntity ci = await _contractBillingDB.GetCompanyData();

            if (ci == null)
                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);


            ParameterValue objCoName = new ParameterValue();
            objCoName.Value = ci.Name;
            aReportExport.Parameters["CoName"].Values.Add(objCoName);

            ParameterValue objCoAddress1 = new ParameterValue();
            objCoAddress1.Value = ci.Street1;
            aReportExport.Parameters["CoAddress1"].Values.Add(objCoAddress1);

            ParameterValue objCoAddress2 = new ParameterValue();
            objCoAddress2.Value = ci.Street2;
            aReportExport.Parameters["CoAddress2"].Values.Add(objCoAddress2);

            ParameterValue objCoCity = new ParameterValue();
            objCoCity.Value = ci.City;
            aReportExport.Parameters["CoCity"].Values.Add(objCoCity);

            ParameterValue objCoProvince = new ParameterValue();
            objCoProvince.Value = ci.Province;
            aReportExport.Parameters["CoProvince"].Values.Add(objCoProvince);

            ParameterValue objCoPostal = new ParameterValue();
            objCoPostal.Value = ci.Postal;
            aReportExport.Parameters["CoPostal"].Values.Add(objCoPostal);

            ParameterValue objCoPhone1 = new ParameterValue();
            objCoPhone1.Value = ci.Phone1;
            aReportExport.Parameters["CoPhone1"].Values.Add(objCoPhone1);

            ParameterValue objCoPhone2 = new ParameterValue();
            objCoPhone2.Value = ci.Phone2;
            aReportExport.Parameters["CoPhone2"].Values.Add(objCoPhone2);

            ParameterValue objCoFax = new ParameterValue();
            objCoFax.Value = ci.Fax;
            aReportExport.Parameters["CoFax"].Values.Add(objCoFax);

            ParameterValue objCoEmail = new ParameterValue();
            objCoEmail.Value = ci.Email;
            aReportExport.Parameters["CoEmail"].Values.Add(objCoEmail);

            ParameterValue objCoCK = new ParameterValue();
            objCoCK.Value = ci.CK;
            aReportExport.Parameters["CoCK"].Values.Add(objCoCK);

            ParameterValue objCoVAT = new ParameterValue();
            objCoVAT.Value = ci.VAT;
            aReportExport.Parameters["CoVAT"].Values.Add(objCoVAT);

            ParameterValue objSQDocNumber = new ParameterValue();
            objSQDocNumber.Value = item.CntDocID;
            aReportExport.Parameters["SQDocNumber"].Values.Add(objSQDocNumber);

            ParameterValue objReportFooter = new ParameterValue();
            objReportFooter.Value = SystemVariables.PL_ReportFooter;
            aReportExport.Parameters["ReportFooter"].Values.Add(objReportFooter);


            // containerEntities comes from the caller's GetContainerItem result; a row missing
            // from it stops the build.
            if (containerEntities != null && containerEntities.Where(a => a.CntDocID == item.CntDocID).FirstOrDefault() == null)
            {

                throw new NoDataFoundException(ExceptionMessage.ContainerInfoMissing);
            }


            ParameterValue objTrackingNumber = new ParameterValue();
            objTrackingNumber.Value = item.TrackingNo;
            aReportExport.Parameters["TrackingNumber"].Values.Add(objTrackingNumber);
            ParameterValue objWayBillNumber = new ParameterValue();
            objWayBillNumber.Value = item.WayBillNo;
            aReportExport.Parameters["WayBillNumber"].Values.Add(objWayBillNumber);
            ParameterValue objShipmentType = new ParameterValue();
            objShipmentType.Value = item.Type;
            aReportExport.Parameters["ShipmentType"].Values.Add(objShipmentType);
            ParameterValue objReference = new ParameterValue();
            objReference.Value = item.Reference;
            aReportExport.Parameters["Reference"].Values.Add(objReference);
            ParameterValue objVehicle = new ParameterValue();
            objVehicle.Value = item.DeliveryVehicleCode;
            aReportExport.Parameters["Vehicle"].Values.Add(objVehicle);
            ParameterValue objDriver = new ParameterValue();
            objDriver.Value = item.DeliveryDriverCode;
            aReportExport.Parameters["Driver"].Values.Add(objDriver);
            ParameterValue objRoute = new ParameterValue();
            objRoute.Value = item.DeliveryRouteCode;
            aReportExport.Parameters["Route"].Values.Add(objRoute);
            ParameterValue objDate = new ParameterValue();
            objDate.Value = item.JournalDate.ToString("G");
            aReportExport.Parameters["Date"].Values.Add(objDate);
            ParameterValue objRequiredDate = new ParameterValue();
            objRequiredDate.Value = item.Required.ToString("G");
            aReportExport.Parameters["RequiredDate"].Values.Add(objRequiredDate);
            ParameterValue objstrNote = new ParameterValue();
            objstrNote.Value = item.Notes;
            aReportExport.Parameters["strNote"].Values.Add(objstrNote);

            ParameterValue objstrWeightHeight = new ParameterValue();
            // Same rounding as the preview path: no zero substitution, 2 decimal places, and W, H,
            // D order.
            objstrWeightHeight.Value = "W: " + Math.Round(item.VolW, 2) + " H: " + Math.Round(item.VolH, 2) + " D: " + Math.Round(item.VolD, 2)
                + " Cu: " + Math.Round(item.CubeVolume, 2) + " Weight: " + Math.Round(item.Weight, 2);
            aReportExport.Parameters["strWeightHeight"].Values.Add(objstrWeightHeight);

            // These page settings exist only on this export document, so the reports built inside
            // the three loops keep the layout's own header and footer rules.
            aReportExport.PageReport.Report.PageHeader.PrintOnFirstPage = true;
            aReportExport.PageReport.Report.PageHeader.PrintOnLastPage = false;

            aReportExport.PageReport.Report.PageFooter.PrintOnFirstPage = false;
            aReportExport.PageReport.Report.PageFooter.PrintOnLastPage = true;
        }



        #endregion
    }
}
