/*
 * Backs a report window that holds two GrapeCity WPF viewers and shows one of them, chosen by
 * IsReportViewerVisible. The constructor creates the viewers, lets OnLoad configure them and
 * publish one, and only then wires the commands and hyperlink handlers. Hyperlink clicks in the
 * GrapeCity viewer become events, chosen by ReportFilterName. The email and export commands build
 * a subject line and pass Report to the ExportReports helpers, and the email paths also record
 * IsEmailed. BindableWindowsFormsHost lets a WinForms control be placed in WPF through data
 * binding.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Warehouse;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using ViewerWpf = GrapeCity.ActiveReports.Viewer.Wpf.Viewer;

namespace Palladium.ViewModels.ReportViewer
{
    public class ActiveReportViewerViewModel : BaseViewModel
    {
        #region Fields
        private string _companyName;
        /// <summary>
        /// Working viewer instances that OnLoad configures and then publishes through ReportViewer
        /// or GrapeCityReportViewer.
        /// </summary>
        public ViewerWpf vvReport;
        public ViewerWpf vvGrapeCityReport;
        private ViewerWpf _reportViewer;
        private ViewerWpf _grapeCityReportViewer;
        private bool _isReportViewerVisible;
        private bool _isGrapeCityReportViewerVisible;
        private string _reportFilterName;
        private string _activeReportViewerTitle;
        private string _accountNumber;
        private bool _isEncryptExportFile;
        private bool _isChangeSubjectDocNum;
        /// <summary>
        /// Report object passed to every export and email helper, except the container-manifest
        /// Excel path.
        /// </summary>
        private object _report;
        public bool IsChangeSubjectDocNum;
        GrapeCity.ActiveReports.Document.PageDocument aReport;
        /// <summary>
        /// Cast to PrintContainerManifestViewModel when ReportFilterName is
        /// "PrintContainerManifests".
        /// </summary>
        public object objUserControl;
        /// <summary>
        /// IsPrinted and IsEmailed are set to true after a print or email call returns, and nothing
        /// in this class resets them.
        /// </summary>
        public bool IsPrinted;
        public bool IsEmailed;
        public ViewerWpf ReportViewer
        {
            get { return _reportViewer; }
            set
            {
                _reportViewer = value;
                RaisePropertyChanged(() => ReportViewer);
            }
        }

        public ViewerWpf GrapeCityReportViewer
        {
            get { return _grapeCityReportViewer; }
            set
            {
                _grapeCityReportViewer = value;
                RaisePropertyChanged(() => GrapeCityReportViewer);
            }
        }

        public string ReportFilterName
        {
            get { return _reportFilterName; }
            set
            {
                _reportFilterName = value;
                RaisePropertyChanged(() => ReportFilterName);
            }
        }

        public string CompanyName
        {
            get { return _companyName; }
            set
            {
                _companyName = value;
                RaisePropertyChanged(() => CompanyName);
            }
        }

        /// <summary>
        /// Picks the viewer that OnLoad publishes and the one that Print uses.
        /// </summary>
        public bool IsReportViewerVisible
        {
            get
            { return _isReportViewerVisible; }
            set
            {
                _isReportViewerVisible = value;
                RaisePropertyChanged(() => IsReportViewerVisible);
            }
        }

        public bool IsGrapeCityReportViewerVisible
        {
            get
            { return _isGrapeCityReportViewerVisible; }
            set
            {
                _isGrapeCityReportViewerVisible = value;
                RaisePropertyChanged(() => IsGrapeCityReportViewerVisible);
            }
        }

        public string ActiveReportViewerTitle
        {
            get { return _activeReportViewerTitle; }
            set
            {
                _activeReportViewerTitle = value;
                RaisePropertyChanged(() => ActiveReportViewerTitle);
            }
        }

        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                _accountNumber = value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }

        public bool IsEncryptExportFile
        {
            get { return _isEncryptExportFile; }
            set
            {
                _isEncryptExportFile = value;
                RaisePropertyChanged(() => IsEncryptExportFile);
            }
        }

        public object Report
        {
            get { return _report; }
            set
            {
                _report = value;
                RaisePropertyChanged(() => Report);
            }
        }

        /// <summary>
        /// Starts as true, unlike the other flags, which default to false.
        /// </summary>
        private bool _isRedoVisible = true;

        public bool IsRedoVisible
        {
            get
            { return _isRedoVisible; }
            set
            {
                _isRedoVisible = value;
                RaisePropertyChanged(() => IsRedoVisible);
            }
        }
        #endregion

        #region Events
        public delegate void DlgtOpenJEReports(string invoice);

        public event DlgtOpenJEReports EventOpenJEReports;

        public delegate void DlgtOpenReportCommissionDetail(string hyperlink);

        public event DlgtOpenReportCommissionDetail EventOpenReportCommissionDetail;

        public delegate void DlgtOpenSales(string invoice);

        public event DlgtOpenSales EventOpenSales;

        public delegate void DlgtOpenWorkshopInvoiceJob(string hyperlink);

        public event DlgtOpenWorkshopInvoiceJob EventOpenWorkshopInvoiceJob;
        #endregion
        #region Commands

        public RelayCommand MenuItemEmailPdfCommand { get; set; }
        public RelayCommand MenuItemEmailExcelCommand { get; set; }
        public RelayCommand MenuItemEmailWordCommand { get; set; }
        public RelayCommand MenuItemExportPdfCommand { get; set; }
        public RelayCommand MenuItemExportExcelCommand { get; set; }
        public RelayCommand MenuItemExportWordCommand { get; set; }
        public RelayCommand MenuItemPrintCommand { get; set; }
        #endregion
        #region Constructor
        public ActiveReportViewerViewModel()
        {
            vvReport = new ViewerWpf();
            vvGrapeCityReport = new ViewerWpf();
            ReportViewer = new ViewerWpf();
            GrapeCityReportViewer = new ViewerWpf();

            // OnLoad must run after the four viewers exist. At this point IsReportViewerVisible is
            // still false, so GrapeCityReportViewer is replaced by vvGrapeCityReport, while
            // ReportViewer keeps the instance from the line above.
            OnLoad();

            MenuItemEmailPdfCommand = new RelayCommand(MenuItemEmailPdfCLick);
            MenuItemEmailExcelCommand = new RelayCommand(MenuItemEmailExcelClick);
            MenuItemEmailWordCommand = new RelayCommand(MenuItemEmailWordClick);
            MenuItemExportPdfCommand = new RelayCommand(MenuItemExportPdfClick);
            MenuItemExportExcelCommand = new RelayCommand(MenuItemExportExcelClick);
            MenuItemExportWordCommand = new RelayCommand(MenuItemExportWordClick);
            MenuItemPrintCommand = new RelayCommand(MenuItemPrintClick);
            // The handlers attach to whatever instances the properties hold after OnLoad; a viewer
            // assigned later by another OnLoad call does not carry them.
            GrapeCityReportViewer.HyperLink += GrapeCityReportViewer_HyperLink;
            ReportViewer.HyperLink += ReportViewer_HyperLink;
        }
        #endregion
        /// <summary>
        /// Prints from the viewer that is currently shown. Print(true) is passed straight to the
        /// GrapeCity viewer.
        /// </summary>
        private void MenuItemPrintClick()
        {
            try
            {
                if (IsReportViewerVisible)
                {
                    this.ReportViewer.Print(true);
                }
                else
                {
                    GrapeCityReportViewer.Print(true);
                }
                // Reached only if Print did not throw, so a failed print leaves IsPrinted
                // unchanged.
                IsPrinted = true;
            }
            catch (Exception ex)
            {
                // The caption comes from the WinForms application's product name.
                MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }
        /// <summary>
        /// Links clicked in ReportViewer have no effect here.
        /// </summary>
        private void ReportViewer_HyperLink(object sender, GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs e)
        {
        }
        /// <summary>
        /// Maps the report kind to the event that opens the linked item: "Summary" to commission
        /// detail, "Detail" to sales, "JEReport" to JE reports and "JobProfitabilityReport" to
        /// workshop invoice job. Each event receives the link text unchanged.
        /// </summary>
        private void GrapeCityReportViewer_HyperLink(object sender, GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs e)
        {
            // A null or empty filter returns here; any unlisted name falls through the switch and
            // nothing happens.
            if (string.IsNullOrEmpty(ReportFilterName))
            {
                return;
            }
            switch (ReportFilterName)
            {
                case "Summary":
                    if (EventOpenReportCommissionDetail != null)
                    {
                        EventOpenReportCommissionDetail(e.HyperLink);
                    }
                    break;
                case "Detail":
                    if (EventOpenSales != null)
                    {
                        EventOpenSales(e.HyperLink);
                    }
                    break;
                case "JEReport":
                    if (EventOpenJEReports != null)
                    {
                        EventOpenJEReports(e.HyperLink);
                    }
                    break;
                case "JobProfitabilityReport":
                    if (EventOpenWorkshopInvoiceJob != null)
                    {
                        EventOpenWorkshopInvoiceJob(e.HyperLink);
                    }
                    break;
            }
        }
        /// <summary>
        /// Sets the title and company name, applies the same settings to both working viewers, and
        /// publishes one of them according to IsReportViewerVisible.
        /// </summary>
        public void OnLoad()
        {
            CompanyName = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
            ActiveReportViewerTitle = "Report Viewer";
            // Only vvReport is tested, but vvGrapeCityReport is also configured inside this block.
            if (vvReport != null)
            {
                vvReport.CurrentPage = 0;
                vvReport.GalleyMode = false;
                vvReport.HyperlinkUnderline = false;
                vvReport.Name = "Viewer1";
                vvReport.Sidebar.Width = 180;
                vvReport.TabIndex = 0;
                vvReport.PreviewPages = 0;

                vvGrapeCityReport.CurrentPage = 0;
                vvGrapeCityReport.GalleyMode = false;
                vvGrapeCityReport.HyperlinkUnderline = false;
                vvGrapeCityReport.Name = "Viewer1";
                vvGrapeCityReport.PreviewPages = 0;
                vvGrapeCityReport.Sidebar.Width = 180;
                vvGrapeCityReport.TabIndex = 0;
                // Only one property is replaced per call; the other keeps whatever viewer it held
                // before.
                if (IsReportViewerVisible == true)
                {
                    ReportViewer = vvReport;
                }
                else
                {
                    GrapeCityReportViewer = vvGrapeCityReport;
                }
            }
        }


        /// <summary>
        /// DocNumber goes into the subject only when IsChangeSubjectDocNum is set; Subject is
        /// forwarded only on the email paths.
        /// </summary>
        public string DocNumber = string.Empty;
        public string Subject = string.Empty;

        /// <summary>
        /// Builds the subject and emails the report as PDF. With company name C and DocNumber 1001
        /// the subject is "C 1001"; without the flag it is "C - Report Viewer" under the default
        /// title.
        /// </summary>
        public void MenuItemEmailPdfCLick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            // The email paths pass true as the third argument, together with Subject,
            // AccountNumber and IsEncryptExportFile. IsEmailed is set only after the helper
            // returns without throwing.
            Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToPDF(subject, Report, true, null, Subject, AccountNumber, IsEncryptExportFile);
            IsEmailed = true;
        }

        public void MenuItemEmailExcelClick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            // Container manifests export from the manifest view model's own report instead of
            // Report.
            if (ReportFilterName == "PrintContainerManifests")
            {
                // A direct cast: null returns quietly without setting IsEmailed, while an object
                // of another type throws InvalidCastException.
                PrintContainerManifestViewModel vm = (PrintContainerManifestViewModel)objUserControl;
                if (vm == null)
                {
                    return;
                }
                if (vm.aReportExport == null)
                {
                    return;
                }
                // The sixth argument is true only on this manifest branch and false for ordinary
                // reports.
                Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToExcel(subject, vm.aReportExport, true, null, Subject, true, AccountNumber, IsEncryptExportFile);
            }
            else
            {
                Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToExcel(subject, Report, true, null, Subject, false, AccountNumber, IsEncryptExportFile);
            }
            IsEmailed = true;
        }
        public void MenuItemEmailWordClick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToWord(subject, Report, true, null, Subject, AccountNumber, IsEncryptExportFile);
            IsEmailed = true;
        }
        /// <summary>
        /// The plain export paths pass false, empty strings and no encryption, and they leave
        /// IsEmailed and IsPrinted untouched.
        /// </summary>
        public void MenuItemExportPdfClick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToPDF(subject, Report, false, null, "", "", false);
        }
        /// <summary>
        /// Follows the same manifest branching as the Excel email path, with export-only arguments.
        /// </summary>
        public void MenuItemExportExcelClick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            if (ReportFilterName == "PrintContainerManifests")
            {
                PrintContainerManifestViewModel vm = (PrintContainerManifestViewModel)objUserControl;
                if (vm == null)
                {
                    return;
                }
                if (vm.aReportExport == null)
                {
                    return;
                }
                Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToExcel(subject, vm.aReportExport, false, null, "", true, "", false);
            }
            else
            {
                Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToExcel(subject, Report, false, null, "", false, "", false);
            }
        }
        public void MenuItemExportWordClick()
        {
            string subject = string.Empty;
            if (IsChangeSubjectDocNum)
            {
                subject = string.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, DocNumber);
            }
            else
            {
                subject = string.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, ActiveReportViewerTitle);
            }
            Palladium.ViewModels.HelperClasses.ExportReports.ExportReportToWord(subject, Report, false, null, "", "", false);
        }

        public void CommonFileName()
        {

        }
    }

    /// <summary>
    /// WindowsFormsHost.Child is a plain CLR property, so it cannot be a binding target; this class
    /// adds a dependency property that forwards to it.
    /// </summary>
    public class BindableWindowsFormsHost : WindowsFormsHost
    {
        public System.Windows.Forms.Control BindableChild
        {
            get { return (System.Windows.Forms.Control)GetValue(BindableChildProperty); }
            set { SetValue(BindableChildProperty, value); }
        }
        /// <summary>
        /// The change callback runs on every new value, which keeps the hosted control in step with
        /// the bound source.
        /// </summary>
        public static readonly DependencyProperty BindableChildProperty =
            DependencyProperty.Register("BindableChild", typeof(System.Windows.Forms.Control), typeof(BindableWindowsFormsHost), new FrameworkPropertyMetadata(OnBindableChildChanged));

        /// <summary>
        /// The "as" cast means a value that is not a WinForms Control sets Child to null, which
        /// removes the hosted control.
        /// </summary>
        private static void OnBindableChildChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            ((System.Windows.Forms.Integration.WindowsFormsHost)d).Child = e.NewValue as System.Windows.Forms.Control;
        }
    }
}
