/*
 * Backs a screen that lists pick tickets filtered by location, department and delivery method,
 * prints the checked ones, and then flags them as printed. The constructor fills the filter lists.
 * Each Selected… setter for location, department and delivery method calls GetPrintPickTicketData,
 * which reloads PickTicketsEntities only once all three lists exist and no load or print is in
 * progress. PrintSelected builds and prints one page report per checked ticket, optionally prints
 * a batch list, and finishes with RemoveSelected. AutoPrint runs the same path without prompts for
 * one order number, and BeforeClose saves the chosen location and department to user settings.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using DialogResult = System.Windows.Forms.DialogResult;
using MessageBox = System.Windows.Forms.MessageBox;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Warehouse;
using Visibility = System.Windows.Visibility;
using GrapeCity.ActiveReports.Document;

namespace Palladium.ViewModels.Warehouse
{
    public class PrintPickTicketsViewModel : BaseViewModel
    {
        // What the pick tickets are grouped by; its position is the report's Opt parameter.
        private enum PrintPickTicketFilter
        {
            /// <summary>
            /// The description text is what FilterTypeList shows and what PrintSelected compares
            /// SelectedFilterType against to pick the numeric option, so renaming a description
            /// changes both.
            /// </summary>
            [System.ComponentModel.Description("Issue List")]
            IssueList = 0,
            [System.ComponentModel.Description("Delivery Method")]
            DeliveryMethod = 1,
            [System.ComponentModel.Description("None")]
            None = 2
        }

        #region Fields
        /// <summary>
        /// True while PrintSelected runs, so filter setters that fire during printing do not reload
        /// the grid.
        /// </summary>
        private bool _isSuspendRefresh;
        /// <summary>
        /// True only while Initialization runs its loaders; GetPrintPickTicketData returns at once
        /// while it is set.
        /// </summary>
        private bool _isFormLoad;
        /// <summary>
        /// Set by SetAPToMDaP; when true, the ticket printer name is assigned even if it is empty.
        /// </summary>
        private bool _isAPToMDap;
        /// <summary>
        /// Set only by AutoPrint; it suppresses both confirmation dialogs and the batch list
        /// report.
        /// </summary>
        private bool _isNoPrompts;
        private CommonAccessDB _commonAccessDB;
        private PrintPickTicketsDB _printPickTicketsDB;
        private bool _isDisplaySLNumber;
        /// <summary>
        /// When non-empty, CheckAllItem ignores the toggle result and checks only tickets whose
        /// order document ID equals this value.
        /// </summary>
        private string _autoIssueOrderNr = "";
        /// <summary>
        /// Receives document numbers of checked tickets in no-prompt mode; it is only appended to
        /// here.
        /// </summary>
        List<string> _sqList = new List<string>();
        private ObservableCollection<string> _locationList;
        private string _selectedLocation;
        private ObservableCollection<string> _departmentList;
        private string _selectedDepartment;
        private ObservableCollection<string> _filterTypeList;
        private string _selectedFilterType;
        private ObservableCollection<string> _deliveryMethodList;
        private string _selectedDeliveryMethods;
        private ObservableCollection<PickTicketsPartialEntity> _pickTicketsEntities;
        private PickTicketsPartialEntity _selectedPickTicket;
        /// <summary>
        /// Holds the page document currently being printed; PrintSelected replaces it per ticket
        /// and drops it after each print.
        /// </summary>
        public PageDocument report;
        private ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Scratch counter for CheckAllItem; it must be reset to zero after each use because it is
        /// a field, not a local.
        /// </summary>
        private int _checkedItemCount;
        private bool _showDepartment = true;
        #endregion

        #region Properties

        public bool ShowDepartment
        {
            get { return _showDepartment; }
            set
            {
                _showDepartment = value;
                RaisePropertyChanged(() => ShowDepartment);
            }
        }
        public bool IsDisplaySLNumber
        {
            get { return _isDisplaySLNumber; }
            set
            {
                _isDisplaySLNumber = value;
                RaisePropertyChanged(() => IsDisplaySLNumber);
            }
        }
        public ObservableCollection<string> LocationList
        {
            get { return _locationList; }
            set
            {
                _locationList = value;
                RaisePropertyChanged(() => LocationList);
            }
        }
        public string SelectedLocation
        {
            get { return _selectedLocation; }
            set
            {
                _selectedLocation = value;
                RaisePropertyChanged(() => SelectedLocation);

                // Every change reloads the ticket list through GetPrintPickTicketData, which
                // returns early during load, during printing, or while any filter list is still
                // null.
                GetPrintPickTicketData();
            }
        }

        public ObservableCollection<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }
        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);

                GetPrintPickTicketData();
            }
        }

        public ObservableCollection<string> FilterTypeList
        {
            get { return _filterTypeList; }
            set
            {
                _filterTypeList = value;
                RaisePropertyChanged(() => FilterTypeList);
            }
        }
        /// <summary>
        /// Unlike the other selections this one does not reload the list; it only sets the report's
        /// Opt parameter when printing.
        /// </summary>
        public string SelectedFilterType
        {
            get { return _selectedFilterType; }
            set
            {
                _selectedFilterType = value;
                RaisePropertyChanged(() => SelectedFilterType);
            }
        }

        public ObservableCollection<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }
        public string SelectedDeliveryMethods
        {
            get { return _selectedDeliveryMethods; }
            set
            {
                _selectedDeliveryMethods = value;
                RaisePropertyChanged(() => SelectedDeliveryMethods);

                GetPrintPickTicketData();
            }
        }
        public ObservableCollection<PickTicketsPartialEntity> PickTicketsEntities
        {
            get { return _pickTicketsEntities; }
            set
            {
                _pickTicketsEntities = value;
                RaisePropertyChanged(() => PickTicketsEntities);
            }
        }
        /// <summary>
        /// Recomputed on every read from the IsSelected flags; it returns null, not an empty list,
        /// when no tickets have been loaded.
        /// </summary>
        public List<PickTicketsPartialEntity> CheckedPickTicketsEntities
        {
            get
            {
                if (_pickTicketsEntities != null)
                {
                    return _pickTicketsEntities.Where(p => p.IsSelected).ToList();
                }
                return null;
            }
        }
        public PickTicketsPartialEntity SelectedPickTicket
        {
            get { return _selectedPickTicket; }
            set
            {
                _selectedPickTicket = value;
                RaisePropertyChanged(() => SelectedPickTicket);
            }
        }

        public RelayCommand CheckAllCommand { get; set; }
        public RelayCommand PrintSelectedCommand { get; set; }
        public RelayCommand RemoveSelectedCommand { get; set; }
        public RelayCommand DoubleClickCommand { get; set; }
        #endregion

        #region constructor
        public PrintPickTicketsViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _printPickTicketsDB = new PrintPickTicketsDB();
            _contractBillingDB = new ContractBillingDB();
            CheckAllCommand = new RelayCommand(CheckAllItem);
            PrintSelectedCommand = new RelayCommand(PrintSelected);
            RemoveSelectedCommand = new RelayCommand(RemoveSelected);
            DoubleClickCommand = new RelayCommand(DoubleClick);
            // Starting with a detached entity means DoubleClick toggles this placeholder rather
            // than failing on null before any row is chosen.
            SelectedPickTicket = new PickTicketsPartialEntity();
            Initialization();
        }
        #endregion


        #region Methods

        #region Private

        private void GetFilterTypes()
        {

            // The list is built from the enum's description attributes, and "Issue List" is the
            // default, which maps to Opt 0 when printing.
            FilterTypeList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<PrintPickTicketFilter>());
            SelectedFilterType = PrintPickTicketFilter.IssueList.GetDescription();

        }
        private async Task GetLocations()
        {
            try
            {
                var result = await _commonAccessDB.GetInvLocationList(CommonProperties.PL_oCurrentUser.UserName);
                LocationList = new ObservableCollection<string>(result);
                // Index 0 is always the all-locations entry; GetPrintPickTicketData treats index 0
                // (or a missing selection) as "no location filter".
                LocationList.Insert(0, SystemVariables.AllLocations);

                // Restores the location saved by BeforeClose if it is still offered, otherwise
                // falls back to the all-locations entry at index 0.
                SelectedLocation = LocationList.Contains(mSysVariables.PL_UserSettings.PrintPickTicketLoc) ? mSysVariables.PL_UserSettings.PrintPickTicketLoc : LocationList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private async Task GetDepartments()
        {
            try
            {
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    var result = await _commonAccessDB.GetAllDepartments();
                    DepartmentList = new ObservableCollection<string>(result);
                }
                else
                {
                    // With departments disabled the list ends up holding only the all-departments
                    // entry and the selector is hidden, so the department filter is always 0.
                    DepartmentList = new ObservableCollection<string>();
                    ShowDepartment = false;
                }


                // The all entry sits at index 0 in both branches, which is what the index check in
                // GetPrintPickTicketData relies on.
                DepartmentList.Insert(0, SystemVariables.AllDepartments);
                SelectedDepartment = DepartmentList.Contains(mSysVariables.PL_UserSettings.PrintPickTicketDept) ? mSysVariables.PL_UserSettings.PrintPickTicketDept : DepartmentList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private async void GetDeliveryMethods()
        {
            try
            {
                var result = await _commonAccessDB.GetDeliveryMethodsList();
                DeliveryMethodList = new ObservableCollection<string>(result);
                // Index 0 is the all-methods entry, and it is also the initial selection, so no
                // delivery-method filter applies until the user picks one.
                DeliveryMethodList.Insert(0, SystemVariables.AllDelivertMethods);
                SelectedDeliveryMethods = DeliveryMethodList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                // Leaving the list null keeps GetPrintPickTicketData from querying, because it
                // needs all three filter lists.
                DeliveryMethodList = null;
                ErrorDialog.ShowDialog(ex);
            }
        }
        private async void GetWHRecSerialLotNum()
        {
            try
            {
                // The result decides whether the report is asked to show its serial/lot subreport.
                IsDisplaySLNumber = await _printPickTicketsDB.GetWHRecSerialLotNum();
            }
            catch (Exception ex)
            {
                DeliveryMethodList = null;
                ErrorDialog.ShowDialog(ex);
            }
        }
        private void Initialization()
        {
            try
            {
                // Raised before the loaders so that setter-triggered loads return early while the
                // flag is up.
                _isFormLoad = true;
                GetFilterTypes();
                GetLocations();
                GetDepartments();
                GetWHRecSerialLotNum();
                GetDeliveryMethods();
                
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                _isFormLoad = false;
            }
            // An explicit load; it is skipped until every filter list is loaded, and the last
            // loader's setter then loads the list.
            GetPrintPickTicketData();
            
        }
        private async void GetPrintPickTicketData()
        {
            // Each guard returns silently, so a refresh skipped here is only made up by a later
            // setter call or an explicit call.
            if (_isFormLoad) { return; }
            if (_isSuspendRefresh) { return; }
            // Waits until every filter list has been loaded.
            if (DeliveryMethodList == null || LocationList == null || DepartmentList == null) { return; }
            try
            {
                // A chosen method is wrapped as a LIKE pattern, e.g. "Courier" becomes
                // "%Courier%"; the all entry at index 0, or a value not in the list (index -1),
                // gives an empty string.
                string deliveryMethod = DeliveryMethodList.IndexOf(SelectedDeliveryMethods) > 0 ? "%" + SelectedDeliveryMethods + "%" : "";
                // A specific location is passed as is, while the all entry or an unknown value
                // becomes the match-everything pattern "%%".
                string location = LocationList.IndexOf(SelectedLocation) > 0 ? SelectedLocation : "%%";
                // A department entry's first four characters are parsed as its number, e.g. an
                // entry beginning "0012" gives 12; the all entry gives 0. Entries must start with
                // four digits or Convert throws into the catch below.
                var department = DepartmentList.IndexOf(SelectedDepartment)>0 ? Convert.ToInt16(SelectedDepartment.Substring(0, 4)) : 0;
                var result = await _printPickTicketsDB.GetPrintPickTicketData( deliveryMethod, location, department);
                PickTicketsEntities = new ObservableCollection<PickTicketsPartialEntity>(result);
            }
            catch (Exception exception)
            {
                PickTicketsEntities = null;
                ErrorDialog.ShowDialog(exception);
            }
        }
        private async void CheckAllItem()
        {
            try
            {
                // Maps each pick ticket ID to its order document ID; it is only read when an
                // auto-issue order number is set.
                var deliveryMethodFilter = new List<PickTicketsPartialEntity>(await _printPickTicketsDB.GetPickTicketOrderData());
                if (PickTicketsEntities != null)
                {
                    foreach (var item in PickTicketsEntities)
                    {
                        // Counts the checked rows to choose the toggle direction, e.g. 2 of 3
                        // checked gives 2, which is not 3, so all rows become checked; 3 of 3
                        // clears them all.
                        if (item.IsSelected) _checkedItemCount++;
                    }
                    if (_checkedItemCount == PickTicketsEntities.Count())
                    {
                        foreach (var item in PickTicketsEntities)
                        { if (item.IsSelected) item.IsSelected = false; }
                    }
                    else
                    {
                        foreach (var item in PickTicketsEntities)
                        {
                            if (!item.IsSelected) item.IsSelected = true;
                        }
                    }
                    foreach (PickTicketsPartialEntity item in PickTicketsEntities)
                    {
                        //Auto Display
                        if (_autoIssueOrderNr != "")
                        {
                            // In auto mode this replaces the toggle result: a ticket stays checked
                            // only if its order document matches the requested order number.
                            string thisSQ = deliveryMethodFilter.Where(p => p.PickTicketID == item.DocumentNumber).FirstOrDefault().OrderDocID;
                            item.IsSelected = thisSQ == _autoIssueOrderNr;
                        }

                        // Runs after the auto-issue override, so only the tickets finally checked
                        // are collected.
                        if (item.IsSelected && _isNoPrompts )
                        { _sqList.Add(item.DocumentNumber); }
                    }
                }
                // Resets the counter for the next call; without it counts would add up across
                // clicks and the all-checked test would never match again.
                _checkedItemCount = 0;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
        private async void SetAPToMDaP()
        {
            try
            {
                var tempisAPToMDap = await _printPickTicketsDB.GetAPToMDaP();
                // A null setting leaves the previous value of _isAPToMDap, which starts false.
                if(tempisAPToMDap != null)
                {
                _isAPToMDap = Convert.ToBoolean(tempisAPToMDap);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
        private async void RemoveSelected()
        {
            // Returns quietly when nothing is checked; a null list (nothing loaded) passes this
            // test.
            if (CheckedPickTicketsEntities != null && CheckedPickTicketsEntities.Count == 0)
            {
                return;
            }
            // The confirmation is skipped when called from AutoPrint through PrintSelected.
            if (_isNoPrompts == false)
            {
                if (MessageBox.Show(SystemVariables.SetDocumentPrintedConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                return;
                }

            }
            try
            {
                string docList = "";
                foreach (PickTicketsPartialEntity item in CheckedPickTicketsEntities.Where(c => c.IsSelected))
                {
                    // Builds a tilde-joined list, e.g. tickets "PT1" and "PT2" give "PT1~PT2~",
                    // and the trailing tilde is trimmed below.
                    docList = docList + item.DocumentNumber + "~";
                }
                docList = docList.TrimEnd('~');
                await _printPickTicketsDB.SetPickTicketAsPrinted(docList);
                // The list is reloaded here only in VPN mode, so printed tickets drop off the grid
                // at once only then.
                if (mSysVariables.PL_VPNModeOn) { GetPrintPickTicketData(); }

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

        }
        #endregion

        #region Public
        public void BatchListPrint()
        {

        }
        /// <summary>
        /// Runs load, selection and printing with prompts off, for a single order document ID
        /// passed in.
        /// </summary>
        public void AutoPrint(string documentID)
        {
            _isNoPrompts = true;
            _autoIssueOrderNr = documentID;
            // Reloads the filter lists and settings so that selection and printing work against
            // fresh data.
            this.Initialization();
            CheckAllItem();
            PrintSelected();
            // Prompts are turned back on so that later manual actions ask for confirmation again.
            _isNoPrompts =  false;
        }
        private async void PrintSelected()
        {
            // Nothing is printed, and nothing is marked printed, when the grid is empty or no row
            // is checked.
            if (PickTicketsEntities == null || PickTicketsEntities.Count == 0)
            {
                return;
            }
            if (PickTicketsEntities.Where(a => a.IsSelected).Count() == 0)
            {
                return;
            }

            bool isPrintList = false;
            DialogResult printResult;
            // In no-prompt mode the answer counts as Yes; the batch list is still skipped later
            // because that step also requires prompts to be on.
            if (_isNoPrompts)
            { printResult = DialogResult.Yes; }
            else
            { printResult = MessageBox.Show(SystemVariables.IncludeBatchListReport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question); }
            // Cancel stops everything, Yes asks for the batch list report, and No prints only the
            // tickets.
            if (printResult == DialogResult.Cancel)
            {
                return;
            }
            else if (printResult == DialogResult.Yes)
            {
                isPrintList = true;
            }
            else if (printResult == DialogResult.No)
            {
                isPrintList = false;
            }
            SetAPToMDaP();
            try
            {

                // Blocks grid reloads while tickets print; every exit path below clears it again.
                _isSuspendRefresh = true;
                string formLocation = string.Empty;

                FormsSets formsSets = new FormsSets(false);
                formsSets.LoadDataDocuments();
                // The ticket layout file path and the printer name both come from the loaded
                // document form settings.
                formLocation = formsSets.TKNew;
                bool showTotalsInTK = formsSets.TKShowTotalsOnDocNew;

                foreach (PickTicketsPartialEntity item in PickTicketsEntities.Where(x => x.IsSelected))
                {
                    if (PickTicketsEntities != null && PickTicketsEntities.FirstOrDefault(a => a.DocumentNumber == item.DocumentNumber) == null)
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);

                    // Turns the selected description back into the enum's numeric value, e.g.
                    // "Delivery Method" gives 1; an unmatched text keeps 0.
                    var selectedFilterOption = 0;
                    if (SelectedFilterType == PrintPickTicketFilter.IssueList.GetDescription())
                    {
                        selectedFilterOption = 0;
                    }
                    else if (SelectedFilterType == PrintPickTicketFilter.DeliveryMethod.GetDescription())
                    {
                        selectedFilterOption = 1;
                    }
                    else if (SelectedFilterType == PrintPickTicketFilter.None.GetDescription())
                    {
                        selectedFilterOption = 2;
                    }


                    // A new report is built from the layout file for every ticket, so each checked
                    // ticket prints as its own document.
                    PageReport pageReport = new PageReport(new FileInfo(formLocation));
                    pageReport.ResourceLocator = new CustomSubreportLocator();

                    report = new PageDocument(pageReport);
                    // Points the report's first data source at the current database connection
                    // instead of whatever the layout stores.
                    report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;


                    // Company data is looked up again for each ticket; if it is missing, printing
                    // stops and the outer catch shows the error.
                    if (await _contractBillingDB.GetCompanyData() == null)
                    { throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing); }

                    // Pass Parameter Value
                    report.Parameters["SQDocNumber"].Values.Add(new ParameterValue { Value = item.DocumentNumber });
                    // Opt carries the grouping chosen in the filter type list: 0 issue list, 1
                    // delivery method, 2 none.
                    report.Parameters["Opt"].Values.Add(new ParameterValue { Value = selectedFilterOption });
                    report.Parameters["ReportFooter"].Values.Add(new ParameterValue { Value = SystemVariables.PL_ReportFooter });
                    report.Parameters["CustomerNumber"].Values.Add(new ParameterValue { Value = item.CustomerName });
                    report.Parameters["PLInvItemType"].Values.Add(new ParameterValue { Value = mEnums.PL_InvItemType.Allocated });
                    report.Parameters["PLSerialLotType"].Values.Add(new ParameterValue { Value = mEntEnums.PL_SerialLotType.All });
                    report.Parameters["IsDisplaySubReport"].Values.Add(new ParameterValue { Value = IsDisplaySLNumber });

                    try
                    {
                        SetAPToMDaP();
                        // When the flag is false and no ticket printer is configured, the printer
                        // already set in the report is kept.
                        if (_isAPToMDap)
                        {
                             report.Printer.PrinterName = formsSets.PrinterTK;  
                        }
                        else
                        {
                            if (!string.IsNullOrEmpty(formsSets.PrinterTK)) { report.Printer.PrinterName = formsSets.PrinterTK; }

                        }
                    }
                    catch (Exception)
                    {
                        // Any failure while assigning the printer becomes an
                        // InvalidPrinterException carrying the configured printer name, caught by
                        // the outer handler.
                        throw new InvalidPrinterException(formsSets.PrinterTK ); 
                    }

                    try
                    {
                        // A print failure ends the whole run: later tickets are not printed and
                        // RemoveSelected is not reached, so none are flagged as printed.
                        PrintExtension.Print(report,false,false);
                    }
                    catch (Exception exception)
                    {
                        ErrorDialog.ShowDialog(exception);
                        _isSuspendRefresh = false;
                        return;
                    }

                    try
                    {
                        if (report != null)
                        {
                            report = null;
                        }
                        // The reference is dropped and a collection is forced after each ticket,
                        // so each report document can be reclaimed before the next one is built.
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }
                }
                // The batch list prints only after a Yes answer in interactive mode.
                if (isPrintList == true && _isNoPrompts == false)
                {
                    arPrintBatches report = new arPrintBatches();
                    // The row count is taken from the filled data set and shown on the report as
                    // its record count.
                    dsPrintBatches reportData = uFillDataBatchList();
                    int recordCount = reportData.tblBatch.Rows.Count;
                    report.DsPrintBatches1.Merge(reportData, true, MissingSchemaAction.Ignore);
                    report.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    report.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.RecordsCount.Value = recordCount.ToString();
                    report.Run(false);
                    PrintExtension.Print(report.Document, true, true);
                    try
                    {
                        if (report != null)
                        {
                            report = null;
                        }
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }
                }
                // Refresh is allowed again before RemoveSelected, so its VPN-mode reload is not
                // skipped.
                _isSuspendRefresh = false;
                // Flags the printed tickets; in no-prompt mode this happens without asking.
                RemoveSelected();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                _isSuspendRefresh = false;
                return;

            }
            _isSuspendRefresh = false;
        }

        /// <summary>
        /// Saves the current filters so GetLocations and GetDepartments can restore them next time,
        /// if the values are still in their lists.
        /// </summary>
        public void BeforeClose()
        {
            mSysVariables.PL_UserSettings.PrintPickTicketLoc = SelectedLocation;
            mSysVariables.PL_UserSettings.PrintPickTicketDept = SelectedDepartment;
        }
        #endregion

        #region dataSet
        /// <summary>
        /// Fills data batch list
        /// </summary>
        /// <returns>A dsPrintBatches.</returns>
        private dsPrintBatches uFillDataBatchList()
        {
            try
            {
                // Adds one row per checked ticket, filling the batch table's columns by position:
                // document number, journal date, required date, user, customer and reference.
                dsPrintBatches reportData = new dsPrintBatches();
                foreach (PickTicketsPartialEntity item in PickTicketsEntities.Where(x => x.IsSelected))
                {
                    DataRow rowToAdd = reportData.tblBatch.NewRow();
                    // Dates are stored as short date strings in the current culture, not as date
                    // values.
                    rowToAdd[0] = item.DocumentNumber;
                    rowToAdd[1] = item.JournalDate.ToShortDateString();
                    rowToAdd[2] = item.Required.ToShortDateString();
                    rowToAdd[3] = item.UserName;
                    rowToAdd[4] = item.CustomerName;
                    rowToAdd[5] = item.Reference;
                    reportData.tblBatch.Rows.Add(rowToAdd);
                }
                return reportData;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        #endregion

        #region DoubleCLick
        public void DoubleClick()
        {
            // Toggles the row held in SelectedPickTicket, so the list view must keep that property
            // in step with the clicked row.
            SelectedPickTicket.IsSelected = !SelectedPickTicket.IsSelected;
        }
        #endregion
        #endregion
    }
}
