/*
 * Records a cash drop from a point-of-sale drawer for one tender type and can print a receipt for
 * it. The constructor creates the data helpers and empty collections, then starts LoadForm, which
 * fills the drawer list and reads the auto-print option. Choosing a drawer reloads that drawer's
 * tender types. Choosing a tender type computes the balance and the amount available to drop, and
 * caps the entry at that amount. Saving validates the input, writes the drop, stamps the time,
 * runs the print prompts and then raises EventCloseForm so the view can close.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Path = System.IO.Path;
using Application = System.Windows.Forms.Application;
using System.Reflection;

namespace Palladium.ViewModels.PointOfSale
{
    public class POSDrawerDropViewModel : BaseViewModel
    {
        #region Fields        
        /// <summary>
        /// Copied from POSOptions.IsAutoPrint once LoadForm finishes; until then it stays false, so
        /// PrintCashDrop asks before printing.
        /// </summary>
        private bool PL_POSAutoPrint;
        /// <summary>
        /// Set when the drop is saved and passed to the report as DocumentDate, so every reprint
        /// shows the time of the save rather than the time of printing.
        /// </summary>
        private DateTime _stamp;     
        #endregion Fields

        #region DB Actions
        POSDashboardDB _pOSDashboardDB;
        #endregion DB Actions

        #region Constructor
        public POSDrawerDropViewModel()
        {
            SaveDropCommand = new RelayCommand(SaveDropClick);
            _pOSDrawerDropDB = new POSDrawerDropDB();
            _pOSDashboardDB = new POSDashboardDB();
            POSDrawerEntities = new ObservableCollection<POSDrawersEntity>();
            TenderTypesEntities = new ObservableCollection<TenderTypesEntity>();
            
            // LoadForm is async void, so the constructor returns at its first await; the drawer
            // list and options arrive later through property change notifications, and load errors
            // go to ErrorDialog instead of the caller.
            LoadForm();
        }
        #endregion Constructor

        #region Properties
        public ObservableCollection<POSDrawersEntity> POSDrawerEntities
        {
            get { return _pOSDrawerEntities; }

            set
            {
                _pOSDrawerEntities = value;
                RaisePropertyChanged(() => POSDrawerEntities);
            }
        }
        /// <summary>
        /// Setting this raises the change notification and then starts SelectedDrawerChanged, which
        /// replaces the tender type list without being awaited.
        /// </summary>
        public POSDrawersEntity SelectedPOSDrawer
        {
            get { return _selectedPOSDrawer; }
            set
            {
                _selectedPOSDrawer = value;
                RaisePropertyChanged(() => SelectedPOSDrawer);
                SelectedDrawerChanged();
            }
        }        
        public ObservableCollection<TenderTypesEntity> TenderTypesEntities
        {
            get { return _tenderTypesEntities; }

            set
            {
                _tenderTypesEntities = value;
                RaisePropertyChanged(() => TenderTypesEntities);
            }
        }
        /// <summary>
        /// Setting this starts SelectedTenderTypeChanged, which recalculates both labels, resets
        /// the drop amount and sets MaximumDropCash.
        /// </summary>
        public TenderTypesEntity SelectedTenderType
        {
            get { return _selectedTenderType; }
            set
            {
                _selectedTenderType = value;
                RaisePropertyChanged(() => SelectedTenderType);
                SelectedTenderTypeChanged();
            }
        }        
        public string LabelCashBalance
        {
            get
            {
                return _labelCashBalance;
            }

            set
            {
                _labelCashBalance = value;
                RaisePropertyChanged(() => LabelCashBalance);
            }
        }
        public string LabelAvailDrop
        {
            get
            {
                return _labelAvailDrop;
            }

            set
            {
                _labelAvailDrop = value;
                RaisePropertyChanged(() => LabelAvailDrop);
            }
        }
        /// <summary>
        /// The amount the user enters to drop; SaveDropClick rejects zero or less, and each tender
        /// type change sets it back to 0.
        /// </summary>
        public decimal NudDropCash
        {
            get
            {
                return _nudDropCash;
            }

            set
            {
                _nudDropCash = value;
                RaisePropertyChanged(() => NudDropCash);
            }
        }
        /// <summary>
        /// Upper bound for the drop amount. It starts at the large field default and becomes the
        /// available-to-drop amount once a tender type is chosen.
        /// </summary>
        public decimal MaximumDropCash
        {
            get
            {
                return _maximumDropCash;
            }

            set
            {
                _maximumDropCash = value;
                RaisePropertyChanged(() => MaximumDropCash);
            }
        }
        public string CommentText
        {
            get
            {
                return _commentText;
            }

            set
            {
                _commentText = value;
                RaisePropertyChanged(() => CommentText);
            }
        }
        #endregion Properties

        #region Commands        
        public RelayCommand SaveDropCommand { get; set; }
        #endregion Commands

        #region Members        
        private ObservableCollection<POSDrawersEntity> _pOSDrawerEntities;
        private POSDrawersEntity _selectedPOSDrawer;
        /// <summary>
        /// Both labels show "0.00" until a tender type has been chosen and its values are loaded.
        /// </summary>
        string _labelCashBalance = "0.00";
        string _labelAvailDrop = "0.00";
        POSDrawerDropDB _pOSDrawerDropDB;
        /// <summary>
        /// Null until LoadForm has fetched the options.
        /// </summary>
        POSOptionsEntity POSOptions;
        decimal _maximumDropCash = 1000000000;
        ObservableCollection<TenderTypesEntity> _tenderTypesEntities;
        TenderTypesEntity _selectedTenderType;
        string _commentText = string.Empty;
        decimal _nudDropCash;
        /// <summary>
        /// Key that Print passes to FormsSets.FetchPOSReportsPath; the lookup fills the POSCD and
        /// PrinterPOSCD values read there.
        /// </summary>
        string _transTypeForReportPathPOSDrop = "POSCD";
        /// <summary>
        /// Holds the page document only while Print runs; it is set to null once the report has
        /// been sent to the printer.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        #endregion Members

        #region Delegates
        public delegate void DlgtCloseForm();
        #endregion Delegates

        #region Events
        /// <summary>
        /// Raised at the end of SaveDropClick, and only when something has subscribed.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        #endregion Events

        #region Functions
        public async void LoadForm()
        {
            try
            {
                // All drawers are fetched, then only those whose Status is 1 are kept. Replacing
                // the whole collection raises PropertyChanged so the binding picks up the new
                // list.
                ObservableCollection<POSDrawersEntity> drawersEnts = new ObservableCollection<POSDrawersEntity>(await _pOSDrawerDropDB.GetPOSDrawers());
                POSDrawerEntities = new ObservableCollection<POSDrawersEntity>(drawersEnts.Where(x => x.Status == 1));

                POSOptions = new POSOptionsEntity();
                POSOptions = await _pOSDashboardDB.GetPOSOptions();
                PL_POSAutoPrint = POSOptions.IsAutoPrint;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public async void SelectedDrawerChanged()
        {
            try
            {
                string drawerSessionID = string.Empty;
                // A cleared selection leaves the current tender list and labels as they are.
                if (SelectedPOSDrawer == null)
                    return;

                // The drawer's SessionID is a Guid; its string form is the key the tender type
                // query takes.
                drawerSessionID = SelectedPOSDrawer.SessionID.ToString();
                IEnumerable<TenderTypesEntity> tenderTypesEntities = await _pOSDrawerDropDB.GetTenderTypesBySeesionID(drawerSessionID);
                TenderTypesEntities = new ObservableCollection<TenderTypesEntity>(tenderTypesEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public async void SelectedTenderTypeChanged()
        {
            try
            {
                if (SelectedTenderType == null)
                    return;

                string drawerSessionID = string.Empty;
                decimal cashSaleVal = 0.0M, cashDropVal = 0.0M, cashAvailForDrop = 0.0M;
                // Relies on a drawer being selected, which holds when the tender list was filled
                // by SelectedDrawerChanged.
                decimal openBank = SelectedPOSDrawer.OpenVal;
                drawerSessionID = SelectedPOSDrawer.SessionID.ToString();
                cashSaleVal = await _pOSDrawerDropDB.GetCashSaleVal(drawerSessionID, SelectedTenderType.Name);
                cashDropVal = await _pOSDrawerDropDB.GetTotalPOSDrsCash(drawerSessionID, SelectedTenderType.Name);
                // Example: cash sales of 500 with 200 already dropped leave 300 available. With an
                // opening bank of 100, the balance label shows 600.00 because it includes the
                // opening bank.
                cashAvailForDrop = cashSaleVal - cashDropVal;

                LabelCashBalance = string.Format("{0:#,##0.00}", (cashSaleVal + openBank));
                // When recorded drops exceed sales, for example 500 sales against 550 dropped, the
                // raw result of -50 is clamped to 0, and MaximumDropCash becomes 0.
                if (cashAvailForDrop < 0)
                    cashAvailForDrop = 0;
                LabelAvailDrop = string.Format("{0:#,##0.00}", cashAvailForDrop);
                // Resetting before the new maximum is set keeps an amount entered for the previous
                // tender type from carrying over to this one.
                NudDropCash = 0;
                MaximumDropCash = cashAvailForDrop;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public async void SaveDropClick()
        {
            try
            {                
                // Each failed check throws InvalidUserOperationException, which the catch below
                // shows; nothing is written in those cases.
                if (SelectedPOSDrawer == null)
                {
                    throw new InvalidUserOperationException("Drawer selection is missing.");
                }
                if (SelectedTenderType == null)
                {
                    throw new InvalidUserOperationException("Tender selection is missing.");
                }
                if(NudDropCash <= 0)
                {
                    throw new InvalidUserOperationException("Drop amount cannot be zero or less.");
                }

                Guid drawerSessionID;
                drawerSessionID = SelectedPOSDrawer.SessionID;
                // The stamp is taken before the write so the printed receipt carries the time of
                // this save.
                _stamp = DateTime.Now;

                // The drop is written before any printing, so answering No to the print prompt
                // still records it.
                await _pOSDrawerDropDB.UpdateDrawerTables(NudDropCash, drawerSessionID, SelectedTenderType.Name, CommentText);

                // Print shows its own errors instead of throwing, so a failed print does not stop
                // EventCloseForm from being raised.
                await PrintCashDrop();

                if (EventCloseForm != null)
                    EventCloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// With auto-print on, the receipt prints at once and the user is asked only about
        /// re-printing. With it off, the user is asked whether to print, and a Yes prints once.
        /// After any print, the method calls itself with isReprint set to true, so the Re-Print
        /// question repeats until the user answers No.
        /// </summary>
        public async System.Threading.Tasks.Task PrintCashDrop(bool isReprint = false)
        {
            try
            {
                if (PL_POSAutoPrint)
                {
                    await Print();
                    isReprint = true;
                }
                if (!isReprint)
                {
                    if (MessageBox.Show("Would you like to Print?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        if (!PL_POSAutoPrint)
                        {
                            await Print();
                        }
                        await PrintCashDrop(true);
                    }
                }
                else if (MessageBox.Show("Would you like to Re-Print?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    if (!PL_POSAutoPrint)
                        await Print();
                    await PrintCashDrop(true);
                }
            }
            catch (Exception)
            {
                // Rethrowing keeps the original stack; SaveDropClick catches the exception and
                // shows it.
                throw;
            }
        }       
        /// <summary>
        /// Finds the report layout and printer, loads the layout as a page document, fills it from
        /// company data and the current drop, and sends it to the printer. Any exception is shown
        /// here, not passed to the caller.
        /// </summary>
        async System.Threading.Tasks.Task Print()
        {
            try
            {
                #region Getting the report path
                string pathForReport = string.Empty, formPrinter = string.Empty;          
                FormsSets formsSets = new FormsSets();
                await formsSets.FetchPOSReportsPath( _transTypeForReportPathPOSDrop);
                // A configured report path takes precedence; otherwise the default layout in the
                // Reports folder beside the executing assembly is used.
                if (!string.IsNullOrEmpty(formsSets.POSCD))
                {
                    pathForReport = formsSets.POSCD;
                }
                else
                    pathForReport = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\Reports\arEntCashDrop_CPL.rdlx";
                // The printer is optional; when none is configured, the document's own printer
                // setting is left unchanged.
                if (!string.IsNullOrEmpty(formsSets.PrinterPOSCD))
                {
                    formPrinter = formsSets.PrinterPOSCD;
                }
                #endregion
                GrapeCity.ActiveReports.PageReport ioReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(pathForReport));
                // Assigns the CustomSubreportLocator as the resource locator that the loaded
                // report uses.
                ioReport.ResourceLocator = new CustomSubreportLocator();
                report = new GrapeCity.ActiveReports.Document.PageDocument(ioReport);

                CompanyEntity oCompanyData;
                oCompanyData = await _pOSDashboardDB.GetCompanyData();
                // Company data is required for the header fields; the NoDataFoundException is
                // caught below and shown through ErrorDialog.
                if (oCompanyData == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                // Each field below is wrapped in its own ParameterValue before being added to the
                // matching report parameter.
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoName.Value = oCompanyData.Name;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoAddress1.Value = oCompanyData.Street1;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoAddress2.Value = oCompanyData.Street2;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoCity.Value = oCompanyData.City;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoProvince.Value = oCompanyData.Province;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoPostal.Value = oCompanyData.Postal;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoPhone1.Value = oCompanyData.Phone1;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoFax.Value = oCompanyData.Fax;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoEmail.Value = oCompanyData.Email;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoCK.Value = oCompanyData.CK;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmCoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmCoVAT.Value = oCompanyData.VAT;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmFormDate = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Uses the stamp from SaveDropClick, so prints and reprints of one drop share the
                // same date.
                PL_gPrtParmFormDate.Value = _stamp;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmNotes = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmNotes.Value = CommentText;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmsCashDraw = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The drawer, tender type and amount are read from the current selections, so they
                // must not change between saving and printing.
                PL_gPrtParmsCashDraw.Value = SelectedPOSDrawer.DrawerName;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtparamInitBy = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The user name comes from the shared CommonProperties user, not from the drop
                // record.
                PL_gPrtparamInitBy.Value = CommonProperties.PL_oCurrentUser.UserName;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmDropAmt = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmDropAmt.Value = NudDropCash;

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue PL_gPrtParmTenderCode = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                PL_gPrtParmTenderCode.Value = SelectedTenderType.Name;

                #region Assigning Parameters to Report
                // Each value is added only when the report returns a parameter for that name, so a
                // layout that lacks some of these names still prints.
                if (report.Parameters["CoName"] != null)
                    report.Parameters["CoName"].Values.Add(PL_gPrtParmCoName);

                if (report.Parameters["CoAddress1"] != null)
                    report.Parameters["CoAddress1"].Values.Add(PL_gPrtParmCoAddress1);

                if (report.Parameters["CoAddress2"] != null)
                    report.Parameters["CoAddress2"].Values.Add(PL_gPrtParmCoAddress2);

                if (report.Parameters["CoCity"] != null)
                    report.Parameters["CoCity"].Values.Add(PL_gPrtParmCoCity);

                if (report.Parameters["CoProvince"] != null)
                    report.Parameters["CoProvince"].Values.Add(PL_gPrtParmCoProvince);

                if (report.Parameters["CoPostal"] != null)
                    report.Parameters["CoPostal"].Values.Add(PL_gPrtParmCoPostal);

                if (report.Parameters["CoPhone1"] != null)
                    report.Parameters["CoPhone1"].Values.Add(PL_gPrtParmCoPhone1);

                if (report.Parameters["CoFax"] != null)
                    report.Parameters["CoFax"].Values.Add(PL_gPrtParmCoFax);

                if (report.Parameters["CoEmail"] != null)
                    report.Parameters["CoEmail"].Values.Add(PL_gPrtParmCoEmail);

                if (report.Parameters["CoCK"] != null)
                    report.Parameters["CoCK"].Values.Add(PL_gPrtParmCoCK);

                if (report.Parameters["CoVAT"] != null)
                    report.Parameters["CoVAT"].Values.Add(PL_gPrtParmCoVAT);

                if (report.Parameters["DocumentDate"] != null)
                    report.Parameters["DocumentDate"].Values.Add(PL_gPrtParmFormDate);

                if (report.Parameters["Comment"] != null)
                    report.Parameters["Comment"].Values.Add(PL_gPrtParmNotes);

                if (report.Parameters["Drawer"] != null)
                    report.Parameters["Drawer"].Values.Add(PL_gPrtParmsCashDraw);

                if (report.Parameters["DropUser"] != null)
                    report.Parameters["DropUser"].Values.Add(PL_gPrtparamInitBy);

                if (report.Parameters["DropAmount"] != null)
                    report.Parameters["DropAmount"].Values.Add(PL_gPrtParmDropAmt);

                if (report.Parameters["TenderType"] != null)
                    report.Parameters["TenderType"].Values.Add(PL_gPrtParmTenderCode);
                #endregion

                #region Sending the report to printer       
                if (!string.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        // Any failure while setting the printer name is replaced by
                        // InvalidPrinterException carrying the configured name, which the outer
                        // catch then shows.
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(formPrinter);
                    }
                }
                GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                #endregion

                // The document reference is cleared and a full collection is forced after each
                // print.
                if (report != null)
                    report = null;
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch (Exception ex)
            {
                // The error is shown here and not rethrown, so PrintCashDrop goes on to its
                // Re-Print question afterwards.
                ErrorDialog.ShowDialog(ex, true);
            }
        }
        #endregion Functions
    }
}
