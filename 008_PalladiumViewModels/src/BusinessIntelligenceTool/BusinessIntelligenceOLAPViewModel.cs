/*
 * Drives one business-intelligence pivot-grid screen: it loads rows for the selected BI entity
 * from the database, turns each data column into a hidden pivot field, and keeps two lists of
 * saved layouts ("views"), standard and custom, that the user picks from. The view model holds no
 * grid control. Everything that must touch the grid (applying a layout, saving it, printing,
 * exporting, emailing, charts, timers) is raised as an event for the view to handle, and the view
 * calls back into SaveCube, SaveAsCube or SendMail with the results. Opening a layout reads its
 * XML, converts the older "OlapPage" format into the grid's "XtraSerializer" format when needed,
 * copies the stored filter and total settings into properties, and then refetches the data with
 * those filters. All public entry points catch their own exceptions and show them through
 * ErrorDialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Xml;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using DevExpress.Mvvm.POCO;
using DevExpress.Xpf.PivotGrid;
using DevExpress.Mvvm;

using Microsoft.Win32;

using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.BusinessIntelligenceTool;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;

using System.Text.RegularExpressions;

namespace Palladium.ViewModels.BusinessIntelligenceTool
{
    /// <summary>
    /// View model behind the OLAP pivot-grid screen; one instance serves one
    /// BusinessIntelligenceEntity passed to the constructor and kept in SelectedBI.
    /// </summary>
    public class BusinessIntelligenceOLAPViewModel : BaseViewModel, ISupportServices
    {
        #region Delagate EventHandlers
        /// <summary>
        /// Signatures for the requests this view model sends to its view; the save delegates carry
        /// the filter and total settings so the view can store them with the layout.
        /// </summary>
        public delegate void dlgtRbOpenOLAP(Stream viewDefinition);
        public delegate void dlgtRbSaveOLAP(DateTime dateFrom, DateTime dateTo, String dateFilterColumn, Boolean rowTotal, Boolean columnTotal, Boolean rowSubTotal, Boolean columnSubTotal, String dateFilterCriteria);
        public delegate void dlgtRbAsSaveOLAP(DateTime dateFrom, DateTime dateTo, String dateFilterColumn, Boolean rowTotal, Boolean columnTotal, Boolean rowSubTotal, Boolean columnSubTotal, String dateFilterCriteria);
        public delegate void dlgtAddCustomField();
        public delegate void dlgLoadXMLFile(String xmlCube);
        public delegate void dlgtPrintPivotGird();
        public delegate void dlgtExportToExcel();
        public delegate void dlgtExportToPDF();
        public delegate void dlgtExportToWord();
        public delegate void dlgtChartControlLoad(String chartName);
        public delegate void dlgtTimerTickLoad(Boolean isAutoRefresh, Decimal refreshInterval);
        public delegate void dlgtEmailToExcel();
        public delegate void dlgtEmailToWord();
        public delegate void dlgtEmailToPDF();
        #endregion

        #region Service Injection
        /// <summary>
        /// DevExpress Mvvm service is injected to a view model.
        /// </summary>
        protected IServiceContainer ServiceContainer
        {
            // Created on first access and then reused, so every service lookup through this view
            // model shares one container.
            get
            {
                if (serviceContainer == null)
                    serviceContainer = new ServiceContainer(this);
                return serviceContainer;
            }
        }
        /// <summary>
        /// Backing field for the lazily created container; null until ServiceContainer is first
        /// read.
        /// </summary>
        IServiceContainer serviceContainer;
        /// <summary>
        /// Explicit interface member that returns the same lazily built container, which is how
        /// DevExpress locates services such as the dialog service used for drill-down.
        /// </summary>
        IServiceContainer ISupportServices.ServiceContainer
        {
            get
            {
                return ServiceContainer;
            }
        }
        #endregion

        #region Events
        /// <summary>
        /// Raised only when a handler is attached; every raising method checks for null first, so
        /// without a subscribed view these actions do nothing.
        /// </summary>
        public event dlgtRbSaveOLAP EventRbSaveOLAP;
        public event dlgtRbAsSaveOLAP EventRbSaveAsOLAP;
        public event dlgtRbOpenOLAP EventRbOpenOLAP;
        public event dlgtAddCustomField EventAddCutomField;
        public event dlgLoadXMLFile EventLoadXMLFile;
        public event dlgtPrintPivotGird EventPrintPivotGrid;
        public event dlgtExportToExcel EventExportToExcel;
        public event dlgtExportToPDF EventExportToPDF;
        public event dlgtExportToWord EventExportToWord;
        public event dlgtChartControlLoad EventChartControlLoad;
        public event dlgtTimerTickLoad EventTimerTickLoad;
        public event dlgtEmailToExcel EventEmailToExcel;
        public event dlgtEmailToPDF EventEmailToPDF;
        public event dlgtEmailToWord EventEmailToWord;

        #endregion

        #region Variables
        
        /// <summary>
        /// Repository used for every data and layout call; created once in the constructor and
        /// shared by all load, save, delete and tracking methods.
        /// </summary>
        private BusinessIntelligenceOLAPDB _businessIntelligenceOLAPDB;

        /// <summary>
        /// Names of the DateTime columns in the current data, with a "No Date Column Selected"
        /// entry inserted first by LoadSQLdataAsync.
        /// </summary>
        private ObservableCollection<String> _dateFilterColumns;
        /// <summary>
        /// Fixed period choices; the strings must match the case labels in
        /// DateFilterListValueChanged exactly.
        /// </summary>
        private ObservableCollection<String> _dateFilterList;
        private ObservableCollection<String> _totalLocation;

        /// <summary>
        /// Pivot fields built from the data columns; cleared and refilled in place by
        /// LoadFiledList.
        /// </summary>
        private ObservableCollection<PivotGridField> _pivotGridFieldList;
        private DataTable _pivotGridDataSource;

        /// <summary>
        /// Both view lists always start with a "-- Select View --" placeholder entry, which the
        /// code treats as "nothing selected" by comparing CubeName.
        /// </summary>
        private ObservableCollection<BusinessIntelligenceCubeEntity> _standardViewsList;
        private ObservableCollection<BusinessIntelligenceCubeEntity> _customViewsList;

        private BusinessIntelligenceCubeEntity _standardViewSelectedValue;
        private BusinessIntelligenceCubeEntity _customViewSelectedValue;

        /// <summary>
        /// Holds the chosen date column name, passed as the date filter column to GetOLAPData and
        /// the save events.
        /// </summary>
        private String _dateFilterSeletedItem;
        private String _rowTotalLocationSelectedItem;
        private String _columnTotalLocationSelectedItem;

        private String _customFieldName;
        private String _customExpression;
        /// <summary>
        /// Holds the chosen period ("Today", "Custom" and so on), passed as the filter criteria;
        /// distinct from the date-column selection above.
        /// </summary>
        private String _dateFilterListSeletedItem;
        private String _cellBlankValue;

        /// <summary>
        /// Date range sent with every data fetch; set by the period switch, by a loaded layout, or
        /// by the user when the period is "Custom".
        /// </summary>
        private DateTime _dateFilterFromDate;
        private DateTime _dateFilterToDate;

        /// <summary>
        /// Toggled around each long step; many methods reset it to false in a finally block, so
        /// nested calls can hide it before the outer call finishes.
        /// </summary>
        private Boolean _pivotGridShowLoadingPanel;
        private Boolean _rowTotal;
        private Boolean _columnTotal;
        private Boolean _rowSubTotal;
        private Boolean _columnSubTotal;
        /// <summary>
        /// Save and delete are turned on only when a custom view is selected; choosing a standard
        /// view or the placeholder turns them off.
        /// </summary>
        private Boolean _isRbSaveEnabled;
        private Boolean _isRbDeleteEnabled;
        /// <summary>
        /// Both date pickers are disabled on every period change and re-enabled only for "Custom".
        /// </summary>
        private Boolean _isFromDateEnabled;
        private Boolean _isToDateEnabled;

        private BusinessIntelligenceEntity _selectedBI;

        /// <summary>
        /// Passed with IsAutoRefresh to the timer event on every refresh; starts at 1 with auto
        /// refresh off.
        /// </summary>
        private Decimal _refreshInterval;
        private Boolean _isAutoRefresh;

        #endregion

        #region Properties

        public ObservableCollection<String> DateFilterColumns
        {
            get { return this._dateFilterColumns; }
            set
            {
                this._dateFilterColumns = value;
                RaisePropertyChanged(() => DateFilterColumns);
            }
        }

        public ObservableCollection<String> DateFilterList
        {
            get { return this._dateFilterList; }
            set
            {
                this._dateFilterList = value;
                RaisePropertyChanged(() => DateFilterList);
            }
        }

        public ObservableCollection<String> TotalLocation
        {
            get { return this._totalLocation; }
            set
            {
                this._totalLocation = value;
                RaisePropertyChanged(() => TotalLocation);
            }
        }

        /// <summary>
        /// Each fetch assigns a whole new table rather than changing rows in place, so the raised
        /// change notification is what makes the grid rebind.
        /// </summary>
        public DataTable PivotGridDataSource
        {
            get { return this._pivotGridDataSource; }
            set
            {
                this._pivotGridDataSource = value;
                RaisePropertyChanged("PivotGridDataSource");
            }
        }

        /// <summary>
        /// The list object stays the same after construction; LoadFiledList clears and repopulates
        /// it rather than replacing it.
        /// </summary>
        public ObservableCollection<PivotGridField> PivotGridFieldList
        {
            get { return this._pivotGridFieldList; }
            set
            {
                this._pivotGridFieldList = value;
                RaisePropertyChanged("PivotGridFieldList");
            }
        }

        public ObservableCollection<BusinessIntelligenceCubeEntity> StandardViewsList
        {
            get { return this._standardViewsList; }
            set
            {
                this._standardViewsList = value;
                RaisePropertyChanged("StandardViewsList");
            }
        }

        public ObservableCollection<BusinessIntelligenceCubeEntity> CustomViewsList
        {
            get { return this._customViewsList; }
            set
            {
                this._customViewsList = value;
                RaisePropertyChanged("CustomViewsList");
            }
        }

        /// <summary>
        /// Setting this only stores the value and raises change notification; the view-opening
        /// logic runs through StandardViewValueChangedCommand, not from this setter.
        /// </summary>
        public BusinessIntelligenceCubeEntity StandardViewSelectedValue
        {
            get { return this._standardViewSelectedValue; }
            set
            {
                this._standardViewSelectedValue = value;
                RaisePropertyChanged("StandardViewSelectedValue");
            }
        }

        /// <summary>
        /// Like the standard selection, assigning here does not open a view by itself;
        /// CustomViewValueChangedCommand does that.
        /// </summary>
        public BusinessIntelligenceCubeEntity CustomViewSelectedValue
        {
            get { return this._customViewSelectedValue; }
            set
            {
                this._customViewSelectedValue = value;
                RaisePropertyChanged("CustomViewSelectedValue");
            }
        }

        public BusinessIntelligenceEntity SelectedBI
        {
            get { return this._selectedBI; }
            set
            {
                this._selectedBI = value;
                RaisePropertyChanged("SelectedBI");
            }
        }

        public String DateFilterSeletedItem
        {
            get { return this._dateFilterSeletedItem; }
            set
            {
                this._dateFilterSeletedItem = value;
                RaisePropertyChanged("DateFilterSeletedItem");
            }
        }

        public String RowTotalLocationSelectedItem
        {
            get { return this._rowTotalLocationSelectedItem; }
            set
            {
                this._rowTotalLocationSelectedItem = value;
                RaisePropertyChanged("RowTotalLocationSelectedItem");
            }
        }

        public String ColumnTotalLocationSelectedItem
        {
            get { return this._columnTotalLocationSelectedItem; }
            set
            {
                this._columnTotalLocationSelectedItem = value;
                RaisePropertyChanged("ColumnTotalLocationSelectedItem");
            }
        }

        public String CustomFieldName
        {
            get { return this._customFieldName; }
            set
            {
                this._customFieldName = value;
                RaisePropertyChanged("CustomFieldName");
            }
        }

        public String CustomExpression
        {
            get { return this._customExpression; }
            set
            {
                this._customExpression = value;
                RaisePropertyChanged("CustomExpression");
            }
        }

        public String DateFilterListSeletedItem
        {
            get { return this._dateFilterListSeletedItem; }
            set
            {
                this._dateFilterListSeletedItem = value;
                RaisePropertyChanged("DateFilterListSeletedItem");
            }
        }

        public String CellBlankValue
        {
            get { return this._cellBlankValue; }
            set
            {
                this._cellBlankValue = value;
                RaisePropertyChanged("CellBlankValue");
            }
        }

        public Boolean PivotGridShowLoadingPanel
        {
            get { return this._pivotGridShowLoadingPanel; }
            set
            {
                this._pivotGridShowLoadingPanel = value;
                RaisePropertyChanged("PivotGridShowLoadingPanel");
            }
        }

        public Boolean RowTotal
        {
            get { return this._rowTotal; }
            set
            {
                this._rowTotal = value;
                RaisePropertyChanged("RowTotal");
            }
        }

        public Boolean ColumnTotal
        {
            get { return this._columnTotal; }
            set
            {
                this._columnTotal = value;
                RaisePropertyChanged("ColumnTotal");
            }
        }

        public Boolean RowSubTotal
        {
            get { return this._rowSubTotal; }
            set
            {
                this._rowSubTotal = value;
                RaisePropertyChanged("RowSubTotal");
            }
        }

        public Boolean ColumnSubTotal
        {
            get { return this._columnSubTotal; }
            set
            {
                this._columnSubTotal = value;
                RaisePropertyChanged("ColumnSubTotal");
            }
        }

        public Boolean IsRbSaveEnabled
        {
            get { return this._isRbSaveEnabled; }
            set
            {
                this._isRbSaveEnabled = value;
                RaisePropertyChanged("IsRbSaveEnabled");
            }
        }

        public Boolean IsFromDateEnabled
        {
            get { return this._isFromDateEnabled; }
            set
            {
                this._isFromDateEnabled = value;
                RaisePropertyChanged("IsFromDateEnabled");
            }
        }

        public Boolean IsToDateEnabled
        {
            get { return this._isToDateEnabled; }
            set
            {
                this._isToDateEnabled = value;
                RaisePropertyChanged("IsToDateEnabled");
            }
        }

        public Boolean IsRbDeleteEnabled
        {
            get { return this._isRbDeleteEnabled; }
            set
            {
                this._isRbDeleteEnabled = value;
                RaisePropertyChanged("IsRbDeleteEnabled");
            }
        }

        public Boolean IsAutoRefresh
        {
            get { return this._isAutoRefresh; }
            set
            {
                this._isAutoRefresh = value;
                RaisePropertyChanged("IsAutoRefresh");
            }
        }

        /// <summary>
        /// Read from the current user's permission flags on every get and never raise change
        /// notification, so the UI sees the values current when it binds.
        /// </summary>
        public Boolean IsAddView
        {
            get { return CommonProperties.PL_oCurrentUser.BIViewAdd; }
        }

        public Boolean IsEditView
        {
            get { return CommonProperties.PL_oCurrentUser.BIViewEdit; }
        }

        public Boolean IsDeleteView
        {
            get { return CommonProperties.PL_oCurrentUser.BIViewDelete; }
        }

        public Decimal RefreshInterval
        {
            get { return this._refreshInterval; }
            set
            {
                this._refreshInterval = value;
                RaisePropertyChanged("RefreshInterval");
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// Each command wraps one private handler assigned in the constructor; none supplies a
        /// can-execute check, so availability comes from the bound Is... properties.
        /// </summary>
        public RelayCommand RbSaveOLAPCommand { get; set; }
        public RelayCommand RbSaveAsOLAPCommand { get; set; }
        public RelayCommand RbOpenOLAPCommand { get; set; }
        public RelayCommand RbRefreshDataCommand { get; set; }
        public RelayCommand AddCustomFieldCommand { get; set; }
        public RelayCommand StandardViewValueChangedCommand { get; set; }
        public RelayCommand CustomViewValueChangedCommand { get; set; }
        public RelayCommand DateFilterListValueChangedCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand ExportToExcelCommand { get; set; }
        public RelayCommand ExportToWordCommand { get; set; }
        public RelayCommand ExportToPDFCommand { get; set; }
        /// <summary>
        /// Takes the clicked pivot cell's information as its parameter, which is handed to the
        /// drill-down dialog.
        /// </summary>
        public RelayCommand<CellInfo> ShowDrillDownDataCommand { get; set; }
        public RelayCommand<String> ChartControlChangedCommand { get; set; }
        public RelayCommand RbDeleteOLAPCommand { get; set; }
        public RelayCommand EmailToExcelCommand { get; set; }
        public RelayCommand EmailToWordCommand { get; set; }
        public RelayCommand EmailToPDFCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Sets defaults, wires every command, presets the period to Today, then starts the first
        /// data load without awaiting it.
        /// </summary>
        public BusinessIntelligenceOLAPViewModel(BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            try
            {
                // Defaults for the auto-refresh pair sent to the view through EventTimerTickLoad
                // on each refresh.
                RefreshInterval = 1;
                IsAutoRefresh = false;
                PivotGridShowLoadingPanel = true;

                // Dates are set before the repository and lists exist so the first fetch has a
                // range.
                DateFilterFromDate = System.DateTime.Now.Date;
                DateFilterToDate = System.DateTime.Now.Date;

                this.SelectedBI = businessIntelligenceEntity;

                // Must exist before LoadSQLdataAsync at the end of the constructor, which uses it
                // immediately.
                this._businessIntelligenceOLAPDB = new BusinessIntelligenceOLAPDB();

                this.DateFilterColumns = new ObservableCollection<String>();
                this.PivotGridDataSource = new DataTable();
                this.PivotGridFieldList = new ObservableCollection<PivotGridField>();
                // Location choices for row and column totals; both selections default to "Far"
                // further down.
                this.TotalLocation = new ObservableCollection<string>()
                                        {
                                            "Near",
                                            "Far",
                                            "Tree"
                                        };

                this.StandardViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();
                this.CustomViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();

                // "All" and "Custom" leave the dates untouched when chosen; the other entries
                // compute a range in DateFilterListValueChanged.
                this.DateFilterList = new ObservableCollection<String>()
                                        {
                                            "All",
                                            "Today",
                                            "Current Week",
                                            "Current Month",
                                            "Financial Year",
                                            "Calendar Year",
                                            "Custom"
                                        };

                this.RbSaveOLAPCommand = new RelayCommand(RbSaveOLAP);
                this.RbSaveAsOLAPCommand = new RelayCommand(RbSaveAsOLAP);
                this.RbOpenOLAPCommand = new RelayCommand(RbOpenOLAP);
                this.RbRefreshDataCommand = new RelayCommand(RbRefreshData);
                this.AddCustomFieldCommand = new RelayCommand(AddCustomField);
                this.StandardViewValueChangedCommand = new RelayCommand(StandardViewValueChanged);
                this.CustomViewValueChangedCommand = new RelayCommand(CustomViewValueChanged);
                this.DateFilterListValueChangedCommand = new RelayCommand(DateFilterListValueChanged);

                this.PrintCommand = new RelayCommand(PrintPivotGrid);
                this.ExportToExcelCommand = new RelayCommand(ExportToExcel);
                this.ExportToWordCommand = new RelayCommand(ExportToWord);
                this.ExportToPDFCommand = new RelayCommand(ExportToPDF);

                this.ShowDrillDownDataCommand = new RelayCommand<CellInfo>(ShowDrillDownData);

                this.ChartControlChangedCommand = new RelayCommand<String>(ChartControlChanged);
                this.RbDeleteOLAPCommand = new RelayCommand(RbDeleteOLAP);

                this.EmailToExcelCommand = new RelayCommand(EmailToExcel);
                this.EmailToWordCommand = new RelayCommand(EmailToWord);
                this.EmailToPDFCommand = new RelayCommand(EmailToPDF);

                // These strings must match entries in TotalLocation to show as selected.
                RowTotalLocationSelectedItem = "Far";
                ColumnTotalLocationSelectedItem = "Far";

                // DateFilterListValueChanged is not run here, so the initial range is the
                // machine's current date rather than the session date it would use.
                DateFilterListSeletedItem = "Today";
                DateFilterFromDate = System.DateTime.Now.Date;
                DateFilterToDate = System.DateTime.Now.Date;

                // Async void: the constructor resumes as soon as the first await inside yields, so
                // its finally block runs while the fetch may still be in progress.
                LoadSQLdataAsync();
            }
            catch (Exception ex)
            {
                // Errors are shown and swallowed; the view model is still constructed with
                // whatever state was set before the failure.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                PivotGridShowLoadingPanel = false;
            }
        }
        #endregion

        #region Timer Tick
        /// <summary>
        /// Each tick reruns the same refresh as the ribbon button, including re-raising the timer
        /// event with the current interval settings.
        /// </summary>
        private void Timer_Tick(object sender, EventArgs e)
        {
            RbRefreshData();
        }

        #endregion

        #region DrillDownViewModel
        /// <summary>
        /// Opens the DevExpress dialog service with the clicked cell as the dialog's view model; a
        /// null cell (for example, a click outside the data cells) opens nothing.
        /// </summary>
        public void ShowDrillDownData(CellInfo cellInfo)
        {
            try
            {
                if (cellInfo != null)
                {
                    this.GetService<IDialogService>().ShowDialog(MessageButton.OK, "Drill Down Results", cellInfo);
                }                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region PropertyCallBacks

        /// <summary>
        /// Reacts to a pick in the custom list: the placeholder turns save and delete off, any real
        /// view turns them on, clears the standard selection, and opens the layout.
        /// </summary>
        private void CustomViewValueChanged()
        {
            try
            {
                if (this.CustomViewSelectedValue.CubeName == "-- Select View --")
                {
                    IsRbSaveEnabled = false;
                    IsRbDeleteEnabled = false;
                }
                else
                {
                    this.PivotGridShowLoadingPanel = true;

                    IsRbSaveEnabled = true;
                    IsRbDeleteEnabled = true;

                    // Resetting the standard list to its placeholder is what makes RbOpenOLAP
                    // prefer the custom view, because it checks the standard selection only when
                    // the custom one is blank.
                    this.StandardViewSelectedValue = this.StandardViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();

                    // The panel is hidden again straight away; RbOpenOLAP shows and hides it
                    // itself around the real work.
                    this.PivotGridShowLoadingPanel = false;

                    RbOpenOLAP();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Reacts to a pick in the standard list; choosing the placeholder returns at once and
        /// leaves the button states and custom selection as they were.
        /// </summary>
        public void StandardViewValueChanged()
        {
            try
            {
                if (this.StandardViewSelectedValue.CubeName == "-- Select View --")
                {
                    return;
                }
                else
                {
                    this.PivotGridShowLoadingPanel = true;
                    // Standard views cannot be saved over or deleted from this screen, so both
                    // buttons are turned off.
                    IsRbSaveEnabled = false;
                    IsRbDeleteEnabled = false;

                    // Clears the custom choice so RbOpenOLAP and SaveCube, which check the custom
                    // list first, act on the standard view.
                    this.CustomViewSelectedValue = this.CustomViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();
                    this.PivotGridShowLoadingPanel = false;
                    RbOpenOLAP();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    
        #region Load Data

        /// <summary>
        /// Runs the first full load: resets the total flags, fetches the data, builds the pivot
        /// fields and date-column list, then loads both view lists.
        /// </summary>
        private async void LoadSQLdataAsync()
        {
            try
            {
                PivotGridShowLoadingPanel = true;
                // Starting totals: grand row totals on, column totals and both subtotals off; a
                // loaded layout can override these through LoadPivotGridSettings.
                this.RowTotal = true;
                this.ColumnTotal = false;
                this.RowSubTotal = false;
                this.ColumnSubTotal = false;
                // On the first call from the constructor, the date-column selection has not been
                // set yet and the period is "Today".
                this.PivotGridDataSource = await this._businessIntelligenceOLAPDB.GetOLAPData(this.SelectedBI.SQLViewName, this.DateFilterSeletedItem, this.DateFilterFromDate,
                                                                        this.DateFilterToDate, this.DateFilterListSeletedItem);
                // Fields are built from the column schema of the table just fetched, so they
                // always match the current data.
                LoadFiledList(this.PivotGridDataSource.Columns);

                // Only columns whose type is exactly DateTime are offered as date filters; a table
                // with none leaves just the placeholder.
                this.DateFilterColumns = new ObservableCollection<String>(this.PivotGridDataSource.Columns.Cast<DataColumn>().Where(x => x.DataType == typeof(DateTime))
                                                                .Select(p => p.ColumnName).ToArray());
                this.DateFilterColumns.Insert(0, "No Date Column Selected");
                // The placeholder is chosen after the list is replaced so the binding finds it
                // among the new items.
                this.DateFilterSeletedItem = "No Date Column Selected";
                // Not awaited; the view lists fill in after this method's finally has already
                // hidden the loading panel.
                LoadCubesView();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                PivotGridShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// Rebuilds both view lists from the database for the current user and BI view, selecting
        /// the matching standard view if one exists and leaving the custom list on its placeholder.
        /// </summary>
        public async void LoadCubesView()
        {
            try
            {
            // The cube list is fetched here for the standard views and again below for the custom
            // views, each time filtered on IsCustomCube.
            ObservableCollection<BusinessIntelligenceCubeEntity> objBICubeEntityList = new ObservableCollection<BusinessIntelligenceCubeEntity>(
                                                                                            (await this._businessIntelligenceOLAPDB.GetCubeList(CommonProperties.PL_oCurrentUser.UserName,
                                                                                                this.SelectedBI.ViewName, CommonProperties.PL_oCurrentUser.IsAdmin))
                                                                                            .Where(x => x.IsCustomCube == false));

            // A new collection is assigned rather than clearing the old one, so the list binding
            // is replaced as a whole and the placeholder is always at index 0.
            this.StandardViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();
            this.StandardViewsList.Insert(0, new BusinessIntelligenceCubeEntity
            {
                DisplayCubeName = "-- Select View --",
                CubeName = "-- Select View --"
            });

            foreach (BusinessIntelligenceCubeEntity obj in objBICubeEntityList)
            {
                // Only the display name gets the currency token replaced; CubeName keeps
                // "#CURRENCY#" so lookups and saves still use the stored name.
                obj.DisplayCubeName = obj.CubeName.Replace("#CURRENCY#", SystemVariables.PL_HomeCurrencySymbol);
                this.StandardViewsList.Add(obj);
            }

            // Picks the standard view whose CubeName equals the BI entity's ViewName; with no such
            // entry the placeholder is selected. Setting it here does not open the layout.
            this.StandardViewSelectedValue = this.StandardViewsList.Count(p => p.CubeName == this.SelectedBI.ViewName) > 0
                                                    ? this.StandardViewsList.Where(p => p.CubeName == this.SelectedBI.ViewName).FirstOrDefault()
                                                    : this.StandardViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();

            // Second fetch of the same list, this time keeping only custom cubes.
            ObservableCollection<BusinessIntelligenceCubeEntity> objBICubeCustomEntityList = new ObservableCollection<BusinessIntelligenceCubeEntity>(
                                                                                            (await this._businessIntelligenceOLAPDB.GetCubeList(CommonProperties.PL_oCurrentUser.UserName,
                                                                                                this.SelectedBI.ViewName, CommonProperties.PL_oCurrentUser.IsAdmin))
                                                                                            .Where(x => x.IsCustomCube == true));

            this.CustomViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();
            this.CustomViewsList.Insert(0, new BusinessIntelligenceCubeEntity
            {
                DisplayCubeName = "-- Select View --",
                CubeName = "-- Select View --"
            });

            foreach (BusinessIntelligenceCubeEntity obj in objBICubeCustomEntityList)
            {
                obj.DisplayCubeName = obj.CubeName.Replace("#CURRENCY#", SystemVariables.PL_HomeCurrencySymbol);
                this.CustomViewsList.Add(obj);
            }

            // The custom list always comes back on its placeholder after a reload, which is how
            // delete and save-as leave the screen.
            this.CustomViewSelectedValue = this.CustomViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Creates one hidden pivot field per data column, choosing its starting area and summary
        /// from the column's .NET type name.
        /// </summary>
        private void LoadFiledList(DataColumnCollection dataColumns)
        {
            try
            {
                // Clearing first means calling this again for a new schema replaces, rather than
                // adds to, the earlier fields.
                this.PivotGridFieldList.Clear();

                foreach (DataColumn column in dataColumns)
                {
                    // This initial instance is always replaced by one of the switch branches,
                    // including the default.
                    PivotGridField pivotGridField = new PivotGridField();
                    // The switch is on the short type name, so "String" matches System.String,
                    // "Int32" matches System.Int32, and any unlisted type falls to the default
                    // branch.
                    switch (column.DataType.Name)
                    {
                        // Text columns go to rows and count records, since text cannot be summed.
                        case "String":
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.RowArea);
                            pivotGridField.SummaryType = FieldSummaryType.Count;
                            break;
                        // Dates go to columns, and users may change their grouping (for example by
                        // year or month).
                        case "DateTime":
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.ColumnArea);
                            pivotGridField.SummaryType = FieldSummaryType.Count;
                            PivotGridFieldSettings.SetAllowFieldGroupTypeChanging(pivotGridField, true);
                            break;
                        // Booleans start in the filter area.
                        case "Boolean":
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.FilterArea);
                            pivotGridField.SummaryType = FieldSummaryType.Count;
                            break;
                        // Whole numbers are summed and shown with format "N0", so 1234567 displays
                        // as 1,234,567 in an English culture; the user may change the summary
                        // type.
                        case "Int32":
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.DataArea);
                            pivotGridField.SummaryType = FieldSummaryType.Sum;
                            pivotGridField.CellFormat = "N0";
                            pivotGridField.ShowSummaryTypeName = true;
                            PivotGridFieldSettings.SetAllowFieldSummaryDisplayTypeChanging(pivotGridField, true);
                            PivotGridFieldSettings.SetAllowFieldSummaryTypeChanging(pivotGridField, true);
                            break;
                        // Fractional numbers are summed with "N2", so 1234.5 displays as 1,234.50
                        // in an English culture.
                        case "Float":
                        case "Double":
                        case "Decimal":
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.DataArea);
                            pivotGridField.SummaryType = FieldSummaryType.Sum;
                            pivotGridField.CellFormat = "N2";
                            pivotGridField.ShowSummaryTypeName = true;
                            PivotGridFieldSettings.SetAllowFieldSummaryDisplayTypeChanging(pivotGridField, true);
                            PivotGridFieldSettings.SetAllowFieldSummaryTypeChanging(pivotGridField, true);
                            break;
                        // Any other type (for example Int64 or Guid) lands in the data area with a
                        // count summary.
                        default:
                            pivotGridField = new PivotGridField(column.ColumnName, FieldArea.DataArea);
                            pivotGridField.SummaryType = FieldSummaryType.Count;
                            break;
                    }
                    // The raw column name is the caption, while Name below is a cleaned
                    // identifier.
                    pivotGridField.Caption = column.ColumnName;
                    // Every field starts hidden; a loaded layout or the user decides which ones
                    // appear.
                    pivotGridField.Visible = false;
                    // Strips every non-alphanumeric run, so "Net Sales %" becomes "pgfNetSales";
                    // SetChildNode uses the same rule so names in converted layouts line up with
                    // these fields.
                    pivotGridField.Name = "pgf" + Regex.Replace(column.ColumnName, "[^0-9a-zA-Z]+", "");
                    pivotGridField.ShowInExpressionEditor = true;
                    pivotGridField.ShowInPrefilter = true;
                    pivotGridField.ShowInCustomizationForm = true;
                    // Keeps the full type name, such as "System.Decimal", on the field for the
                    // view to read.
                    pivotGridField.Tag = new object[] { column.DataType.ToString() };

                    this.PivotGridFieldList.Add(pivotGridField);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Refresh Data
        /// <summary>
        /// Re-raises the timer event with the current auto-refresh settings, then refetches the
        /// data with the current date filters; the pivot fields are not rebuilt.
        /// </summary>
        public async void RbRefreshData()
        {
            try
            {
                this.PivotGridShowLoadingPanel = true;

                // The view receives the auto-refresh flag and interval on every refresh, so
                // changes to either take effect the next time this runs.
                if (this.EventTimerTickLoad != null)
                {
                    this.EventTimerTickLoad(this.IsAutoRefresh, this.RefreshInterval);
                }

                // Only the data source is replaced; the existing field list and layout stay, so a
                // changed schema would not add or remove fields here.
                this.PivotGridDataSource = await this._businessIntelligenceOLAPDB.GetOLAPData(this.SelectedBI.SQLViewName, this.DateFilterSeletedItem, this.DateFilterFromDate,
                                                                        this.DateFilterToDate, this.DateFilterListSeletedItem);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.PivotGridShowLoadingPanel = false;
            }
        }
        #endregion

        #region Grid Olap
        /// <summary>
        /// Loads the selected view's XML layout, converts it if it is in the older format, applies
        /// its stored filter settings, hands it to the view as a stream, and refetches data.
        /// </summary>
        public async void RbOpenOLAP()
        {
            try
            {
                this.PivotGridShowLoadingPanel = true;
                // Without a subscribed view there is no grid to apply the layout to, so the whole
                // method does nothing.
                if (this.EventRbOpenOLAP != null)
                {
                    // Proceeds only when a real entry is chosen in at least one of the two lists.
                    if (this.CustomViewSelectedValue.CubeName != "-- Select View --" || this.StandardViewSelectedValue.CubeName != "-- Select View --")
                    {
                        // The stream is handed to the view, which reads it; it is not disposed
                        // here.
                        Stream stream = new MemoryStream();
                        XmlDocument doc = new XmlDocument();
                        // With no resolver, loading the layout XML cannot pull in external DTDs or
                        // entities.
                        doc.XmlResolver = null;

                        // The custom view wins when both are set; a custom view with a blank
                        // definition falls through to the standard view.
                        if (this.CustomViewSelectedValue.CubeName != "-- Select View --" && !String.IsNullOrWhiteSpace(this.CustomViewSelectedValue.ViewDefinition))
                        {
                            doc.LoadXml(this.CustomViewSelectedValue.ViewDefinition);
                        }
                        else if (this.StandardViewSelectedValue.CubeName != "-- Select View --" && !String.IsNullOrWhiteSpace(this.StandardViewSelectedValue.ViewDefinition))
                        {
                            doc.LoadXml(this.StandardViewSelectedValue.ViewDefinition);
                        }
                        else
                        {
                            // Returning inside the try still runs the finally block, so the
                            // loading panel is hidden.
                            return;
                        }

                        bool isConverted = false;
                        bool isOlderVersion = false;
                        // The document's root decides the format: "OlapPage" is the older layout,
                        // "XtraSerializer" the grid's own format; any other root is ignored.
                        XmlNode root = doc.SelectSingleNode("OlapPage");
                        XmlNode checkXtraSerializer = doc.SelectSingleNode("XtraSerializer");

                        this.PivotGridShowLoadingPanel = false; //Or else Scroll Issue

                        // An older layout is rewritten into XtraSerializer form and flagged so it
                        // is saved back after opening.
                        if (root != null)
                        {
                            // Both checks were made against the document before this line, so the
                            // conversion does not affect which flags the XtraSerializer test below
                            // sets.
                            doc = this.ConvertCubeView(doc.OuterXml);
                            isOlderVersion = true;
                            isConverted = true;
                        }

                        if (checkXtraSerializer != null)
                        {
                            isOlderVersion = false;
                            isConverted = true;
                        }

                        this.PivotGridShowLoadingPanel = true;

                        // Nothing is applied when the root matched neither format.
                        if (isConverted == true)
                        {
                            // Saving writes the XML into the stream; settings are then copied from
                            // the same document before the stream is rewound for reading.
                            doc.Save(stream);
                            // Must run before the fetch below so the date column, range and period
                            // read from the layout are the ones used to load data.
                            this.LoadPivotGridSettings(doc);
                            stream.Flush();
                            // Both lines rewind the stream to its start; without this the view
                            // would read from the end and get nothing.
                            stream.Position = 0;
                            stream.Seek(0, SeekOrigin.Begin);
                            this.EventRbOpenOLAP(stream);
                            // Data is fetched after the layout is applied, using the filter values
                            // LoadPivotGridSettings just set.
                            this.PivotGridDataSource = await this._businessIntelligenceOLAPDB.GetOLAPData(this.SelectedBI.SQLViewName, this.DateFilterSeletedItem, this.DateFilterFromDate,
                                                                        this.DateFilterToDate, this.DateFilterListSeletedItem);
                        }

                        // A converted older layout is saved straight away through the normal save
                        // request, so later opens find it already in XtraSerializer form.
                        if(isOlderVersion == true)
                        {
                            RbSaveOLAP();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.PivotGridShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// Asks the view to save the current grid layout over the selected view; the view gets the
        /// filter and total settings to store with it.
        /// </summary>
        private void RbSaveOLAP()
        {
            try
            {
                this.PivotGridShowLoadingPanel = true;
                if (this.EventRbSaveOLAP != null)
                {
                    // The fourth argument (the date-filter column) is DateFilterSeletedItem and
                    // the last (the criteria) is DateFilterListSeletedItem, matching the
                    // attributes LoadPivotGridSettings reads back.
                    this.EventRbSaveOLAP(this.DateFilterFromDate, this.DateFilterToDate, this.DateFilterSeletedItem, this.RowTotal, this.ColumnTotal,
                                                this.RowSubTotal, this.ColumnSubTotal, this.DateFilterListSeletedItem);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.PivotGridShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// Same arguments as the save request, but raises the save-as event so the view can ask for
        /// a new name.
        /// </summary>
        private void RbSaveAsOLAP()
        {
            try
            {
                this.PivotGridShowLoadingPanel = true;
                if (this.EventRbSaveAsOLAP != null)
                {
                    this.EventRbSaveAsOLAP(this.DateFilterFromDate, this.DateFilterToDate, this.DateFilterSeletedItem, this.RowTotal, this.ColumnTotal,
                                        this.RowSubTotal, this.ColumnSubTotal, this.DateFilterListSeletedItem);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.PivotGridShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// After a Yes confirmation, deletes the selected custom view for the current user, records
        /// the deletion, and reloads both lists.
        /// </summary>
        private async void RbDeleteOLAP()
        {
            try
            {
                System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show("Are You Sure You Want To Delete The Selected View?", "Delete View",
                                                            System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);
                // Any answer other than Yes leaves everything unchanged.
                if (result == System.Windows.Forms.DialogResult.Yes)
                {
                    // Always targets the custom selection; delete is enabled only while a custom
                    // view is selected.
                    await this._businessIntelligenceOLAPDB.DeleteView(this.CustomViewSelectedValue.CubeName, CommonProperties.PL_oCurrentUser.UserName);
                    // Tracking is not awaited, so the list reload below can run before the
                    // tracking write completes; tracking failures show their own error.
                    AmendCudeTrackingAsync(this.CustomViewSelectedValue.CubeName, SelectedBI.ViewName, mEnums.PL_CubeType.ViewDeleteFromOLAP);
                    // Not awaited; after the reload the custom list returns to its placeholder.
                    this.LoadCubesView();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Asks the view to add a calculated field, but only when both a field name and an
        /// expression have been entered.
        /// </summary>
        private void AddCustomField()
        {
            try
            {
                this.PivotGridShowLoadingPanel = true;
                // A blank name or expression stops here; the finally block would hide the panel
                // anyway.
                if (String.IsNullOrWhiteSpace(this.CustomFieldName) || String.IsNullOrWhiteSpace(this.CustomExpression))
                {
                    this.PivotGridShowLoadingPanel = false;
                    return;
                }

                if (this.EventAddCutomField != null)
                {
                    this.EventAddCutomField();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this.PivotGridShowLoadingPanel = false;
            }
        }

        /// <summary>
        /// Called back by the view with the serialised layout; writes it to the shared cube
        /// definition (for the Administrator account only) and to the current user's copy, records
        /// tracking, and rebuilds both lists keeping the saved view selected.
        /// </summary>
        public async void SaveCube(string strViewDefinition)
        {
            try
            {   
                // Only the account named exactly "Administrator" that also has the admin flag
                // updates the shared cube definition; other users change only their own copy
                // below.
                if(CommonProperties.PL_oCurrentUser.UserName == "Administrator" && CommonProperties.PL_oCurrentUser.IsAdmin == true)
                {
                    // Same precedence as RbOpenOLAP: custom view first, then standard view, and
                    // with neither chosen the BI entity's own ViewName is used as a custom cube.
                    if (this.CustomViewSelectedValue.CubeName != "-- Select View --")
                    {  
                        await this._businessIntelligenceOLAPDB.UpdateCube(strViewDefinition, this.CustomViewSelectedValue.CubeName, this.CustomViewSelectedValue.ViewName, this.CustomViewSelectedValue.IsCustomCube);
                    }
                    else if (this.StandardViewSelectedValue.CubeName != "-- Select View --")
                    {
                        await this._businessIntelligenceOLAPDB.UpdateCube(strViewDefinition, this.StandardViewSelectedValue.CubeName, this.StandardViewSelectedValue.ViewName, this.StandardViewSelectedValue.IsCustomCube);
                    }
                    else
                    {
                        await this._businessIntelligenceOLAPDB.UpdateCube(strViewDefinition, this.SelectedBI.ViewName, this.SelectedBI.ViewName, true);
                    }
                }

                // Remembers which cube name was saved so the rebuilt lists below can reselect it.
                var cubeName = "";

                // The user's own copy is written with the same custom, standard, fallback order as
                // the shared update above.
                if (this.CustomViewSelectedValue.CubeName != "-- Select View --")
                {
                    cubeName = this.CustomViewSelectedValue.CubeName;
                    await this._businessIntelligenceOLAPDB.UpdateUserCubeView(strViewDefinition, this.CustomViewSelectedValue.CubeName, this.CustomViewSelectedValue.ViewName, 
                                                                        this.CustomViewSelectedValue.IsCustomCube, CommonProperties.PL_oCurrentUser.UserName);
                }
                else if (this.StandardViewSelectedValue.CubeName != "-- Select View --")
                {
                    cubeName = this.StandardViewSelectedValue.CubeName;
                    await this._businessIntelligenceOLAPDB.UpdateUserCubeView(strViewDefinition, this.StandardViewSelectedValue.CubeName, this.StandardViewSelectedValue.ViewName, 
                                                this.StandardViewSelectedValue.IsCustomCube, CommonProperties.PL_oCurrentUser.UserName);
                }
                else
                {
                    cubeName = this.SelectedBI.ViewName;
                    await this._businessIntelligenceOLAPDB.UpdateUserCubeView(strViewDefinition, this.SelectedBI.ViewName, this.SelectedBI.ViewName, 
                                                        true, CommonProperties.PL_oCurrentUser.UserName);
                }


                // Tracking is recorded only when a listed view was chosen; the fallback save under
                // the BI ViewName is not tracked.
                if (this.CustomViewSelectedValue.CubeName != "-- Select View --")
                {
                    AmendCudeTrackingAsync(this.CustomViewSelectedValue.ViewName, this.CustomViewSelectedValue.CubeName, mEnums.PL_CubeType.ViewSavedOverOLAP);
                }
                else if (this.StandardViewSelectedValue.CubeName != "-- Select View --")
                {
                    AmendCudeTrackingAsync(this.StandardViewSelectedValue.ViewName, this.StandardViewSelectedValue.CubeName, mEnums.PL_CubeType.ViewSavedOverOLAP);
                }

                // Rebuilds the standard list the same way LoadCubesView does, but selects by the
                // saved cubeName instead of the BI ViewName.
                ObservableCollection<BusinessIntelligenceCubeEntity> objBICubeEntityList = new ObservableCollection<BusinessIntelligenceCubeEntity>(
                                                                                            (await this._businessIntelligenceOLAPDB.GetCubeList(CommonProperties.PL_oCurrentUser.UserName,
                                                                                                this.SelectedBI.ViewName, CommonProperties.PL_oCurrentUser.IsAdmin))
                                                                                            .Where(x => x.IsCustomCube == false));

                this.StandardViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();
                this.StandardViewsList.Insert(0, new BusinessIntelligenceCubeEntity
                {
                    DisplayCubeName = "-- Select View --",
                    CubeName = "-- Select View --"
                });

                foreach (BusinessIntelligenceCubeEntity obj in objBICubeEntityList)
                {
                    obj.DisplayCubeName = obj.CubeName.Replace("#CURRENCY#", SystemVariables.PL_HomeCurrencySymbol);
                    this.StandardViewsList.Add(obj);
                }

                // The saved view is reselected in whichever list holds it; the other list, having
                // no match, falls back to its placeholder.
                this.StandardViewSelectedValue = this.StandardViewsList.Count(p => p.CubeName == cubeName) > 0
                                                        ? this.StandardViewsList.Where(p => p.CubeName == cubeName).FirstOrDefault()
                                                        : this.StandardViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();

                ObservableCollection<BusinessIntelligenceCubeEntity> objBICubeCustomEntityList = new ObservableCollection<BusinessIntelligenceCubeEntity>(
                                                                                            (await this._businessIntelligenceOLAPDB.GetCubeList(CommonProperties.PL_oCurrentUser.UserName,
                                                                                                this.SelectedBI.ViewName, CommonProperties.PL_oCurrentUser.IsAdmin))
                                                                                            .Where(x => x.IsCustomCube == true));

                this.CustomViewsList = new ObservableCollection<BusinessIntelligenceCubeEntity>();
                this.CustomViewsList.Insert(0, new BusinessIntelligenceCubeEntity
                {
                    DisplayCubeName = "-- Select View --",
                    CubeName = "-- Select View --"
                });

                foreach (BusinessIntelligenceCubeEntity obj in objBICubeCustomEntityList)
                {
                    obj.DisplayCubeName = obj.CubeName.Replace("#CURRENCY#", SystemVariables.PL_HomeCurrencySymbol);
                    this.CustomViewsList.Add(obj);
                }

                // A custom cube saved under the fallback name appears here and becomes selected if
                // the fetched list contains it.
                this.CustomViewSelectedValue = this.CustomViewsList.Count(p => p.CubeName == cubeName) > 0
                                                        ? this.CustomViewsList.Where(p => p.CubeName == cubeName).FirstOrDefault()
                                                        : this.CustomViewsList.Where(p => p.CubeName == "-- Select View --").FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Only clears the local parameter; the caller's string is unaffected.
                strViewDefinition = String.Empty;
            }
        }

        /// <summary>
        /// Called back by the view with a new name and layout; creates the cube, adds a per-user
        /// row for every user, records tracking, and reloads the lists.
        /// </summary>
        public async void SaveAsCube(string strViewDefinition, string newCubeName, bool isCustomView)
        {
            try
            {
                System.Windows.Forms.DialogResult drSavetoAll = System.Windows.Forms.MessageBox.Show("Would You Like This View To Be Available To All Users?" + Environment.NewLine
                                                                + Environment.NewLine + "This Can Be Changed In The User Maintenance By The Administrator.", "Apply To All",
                                                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);

                // With a Yes/No box both answers continue; the answer only decides which users get
                // the new view turned on.
                if (drSavetoAll == System.Windows.Forms.DialogResult.Yes || drSavetoAll == System.Windows.Forms.DialogResult.No)
                {
                    // Users are fetched before the cube is inserted, so the per-user rows cover
                    // the users that exist at this point.
                    IEnumerable<UserEntity> usersList = await new UserDB().GetAllUsersList();

                    // The new cube is tied to the current BI entity's ViewName; isCustomView
                    // decides which list it appears in after the reload.
                    await this._businessIntelligenceOLAPDB.InsertNewCube(strViewDefinition, newCubeName, SelectedBI.ViewName, isCustomView);

                    foreach (UserEntity objUser in usersList)
                    {
                        // Yes gives every user the view enabled; No enables it only for the
                        // current user. With three users and No, one row is true and two are
                        // false. Inserts run one after another.
                        await this._businessIntelligenceOLAPDB.InsertUserCubeViews(objUser.UserName, newCubeName, SelectedBI.ViewName, strViewDefinition,
                                                                                ((drSavetoAll == System.Windows.Forms.DialogResult.Yes)
                                                                                    ? true : (objUser.UserName == CommonProperties.PL_oCurrentUser.UserName) ? true : false));
                    }
                    //Cube Tracking
                    AmendCudeTrackingAsync(newCubeName, SelectedBI.ViewName, mEnums.PL_CubeType.ViewSavedNew);

                    // Not awaited; the new view is not selected afterwards, since LoadCubesView
                    // puts the custom list on its placeholder.
                    this.LoadCubesView();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                strViewDefinition = String.Empty;
            }
        }
            
        /// <summary>
        /// Copies the filter and total settings stored as attributes on the layout's XtraSerializer
        /// root into the matching properties; other roots are ignored.
        /// </summary>
        private void LoadPivotGridSettings(XmlDocument doc)
        {
            try
            {
                XmlNode xtraSerializer = doc.SelectSingleNode("XtraSerializer");
                if (xtraSerializer != null)
                {
                    // Each attribute is handled alone: a missing attribute leaves its property
                    // unchanged, while a present but blank one resets it to a default.
                    XmlNode dateFrom = xtraSerializer.Attributes.GetNamedItem("FromDate");
                    if (dateFrom != null)
                    {
                        // A blank value means today's date; non-blank text is parsed with the
                        // current culture, and a failure is caught below and shown, leaving the
                        // later settings unread.
                        this.DateFilterFromDate = !String.IsNullOrWhiteSpace(dateFrom.Value) ? Convert.ToDateTime(dateFrom.Value) : System.DateTime.Now.Date;
                    }

                    XmlNode dateTo = xtraSerializer.Attributes.GetNamedItem("ToDate");
                    if (dateTo != null)
                    {
                        this.DateFilterToDate = !String.IsNullOrWhiteSpace(dateTo.Value) ? Convert.ToDateTime(dateTo.Value) : System.DateTime.Now.Date;
                    }

                    XmlNode dateFilterColumn = xtraSerializer.Attributes.GetNamedItem("DateFilterColumn");
                    if (dateFilterColumn != null)
                    {
                        // A blank column name maps back to the placeholder, which is what
                        // ConvertCube writes as an empty string.
                        this.DateFilterSeletedItem = !String.IsNullOrWhiteSpace(dateFilterColumn.Value) ? dateFilterColumn.Value : "No Date Column Selected";
                    }

                    XmlNode rowTotal = xtraSerializer.Attributes.GetNamedItem("RowTotal");
                    if (rowTotal != null)
                    {
                        // Blank RowTotal defaults to true and the other totals to false, matching
                        // the defaults set by LoadSQLdataAsync; "True" and "False" from
                        // bool.ToString parse directly.
                        this.RowTotal = !String.IsNullOrWhiteSpace(rowTotal.Value) ? Convert.ToBoolean(rowTotal.Value) : true;
                    }

                    XmlNode columnTotal = xtraSerializer.Attributes.GetNamedItem("ColumnTotal");
                    if (columnTotal != null)
                    {
                        this.ColumnTotal = !String.IsNullOrWhiteSpace(columnTotal.Value) ? Convert.ToBoolean(columnTotal.Value) : false;
                    }

                    XmlNode rowSubTotal = xtraSerializer.Attributes.GetNamedItem("RowSubTotal");
                    if (rowSubTotal != null)
                    {
                        this.RowSubTotal = !String.IsNullOrWhiteSpace(rowSubTotal.Value) ? Convert.ToBoolean(rowSubTotal.Value) : false;
                    }

                    XmlNode columnSubTotal = xtraSerializer.Attributes.GetNamedItem("ColumnSubTotal");
                    if (columnSubTotal != null)
                    {
                        this.ColumnSubTotal = !String.IsNullOrWhiteSpace(columnSubTotal.Value) ? Convert.ToBoolean(columnSubTotal.Value) : false;
                    }

                    XmlNode dateFilterCritiria = xtraSerializer.Attributes.GetNamedItem("DateFilterCriteria");
                    if (dateFilterCritiria != null)
                    {
                        // A blank criteria becomes "Today"; converted layouts always store it
                        // blank. Setting it here does not recompute the dates from the period.
                        this.DateFilterListSeletedItem = !String.IsNullOrWhiteSpace(dateFilterCritiria.Value) ? dateFilterCritiria.Value : "Today";
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sent with every fetch and save; overwritten by period changes except "All" and "Custom".
        /// </summary>
        public DateTime DateFilterFromDate
        {
            get { return this._dateFilterFromDate; }
            set
            {
                this._dateFilterFromDate = value;
                RaisePropertyChanged("DateFilterFromDate");
            }
        }
        

        public DateTime DateFilterToDate
        {
            get { return this._dateFilterToDate; }
            set
            {
                this._dateFilterToDate = value;
                RaisePropertyChanged("DateFilterToDate");
            }
        }

        /// <summary>
        /// Turns the chosen period into a from/to range ending on the session date, and enables the
        /// date pickers only for "Custom".
        /// </summary>
        private void DateFilterListValueChanged()
        {
            try
            {
                // Disabling first means every period except "Custom" leaves the pickers read-only.
                this.IsFromDateEnabled = false;
                this.IsToDateEnabled = false;

                //Retrieving Session Date.
                DateTime sessionDate;
                // The later of today and the system session date is used as the end of every
                // computed range, so a session date set in the future moves the ranges forward.
                if (DateTime.Today < mSysVariables.dteSessionDate)
                {
                    sessionDate = mSysVariables.dteSessionDate;
                }
                else
                {
                    sessionDate = System.DateTime.Today;
                }


                switch (this.DateFilterListSeletedItem)
                {
                    case "Today":
                        this.DateFilterFromDate = sessionDate;
                        this.DateFilterToDate = sessionDate;
                        break;
                    case "Current Week":
                        // A seven-day look-back rather than a calendar week: with the 20th of a
                        // month as session date, the range runs from the 13th to the 20th.
                        this.DateFilterFromDate = sessionDate.AddDays(-7);
                        this.DateFilterToDate = sessionDate;
                        break;
                    case "Current Month":
                        // From the first day of the session date's month to the session date; on
                        // the 1st both dates are the same.
                        this.DateFilterFromDate = new DateTime(sessionDate.Year, sessionDate.Month, 1);
                        this.DateFilterToDate = sessionDate;
                        break;
                    case "Financial Year":
                        // Starts at the system's recorded start of the current financial year,
                        // which may be in the previous calendar year.
                        this.DateFilterFromDate = mSysVariables.dteCurrentYearBegan;
                        this.DateFilterToDate = sessionDate;
                        break;
                    case "Calendar Year":
                        // Starts on 1 January of the machine clock's year, not the session date's
                        // year, while still ending on the session date.
                        this.DateFilterFromDate = new DateTime(System.DateTime.Now.Year, 1, 1);
                        this.DateFilterToDate = sessionDate;
                        break;
                    // Dates are left as they were so the user can edit them.
                    case "Custom":
                        this.IsFromDateEnabled = true;
                        this.IsToDateEnabled = true;
                        break;
                    // "All" and any unknown value leave both dates and the pickers' disabled state
                    // as set above.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Each export, email and print handler follows one pattern: raise its event if a view is
        /// subscribed, and show any exception from the handler.
        /// </summary>
        private void ExportToPDF()
        {
            try
            {
                if (this.EventExportToPDF != null)
                {
                    this.EventExportToPDF();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExportToWord()
        {
            try
            {
                if (this.EventExportToWord != null)
                {
                    this.EventExportToWord();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExportToExcel()
        {
            try
            {
                if (this.EventExportToExcel != null)
                {
                    this.EventExportToExcel();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Emailing is left to the view, which can produce the file and then call SendMail with its
        /// path.
        /// </summary>
        private void EmailToPDF()
        {
            try
            {
                if (this.EventEmailToPDF != null)
                {
                    this.EventEmailToPDF();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void EmailToWord()
        {
            try
            {
                if (this.EventEmailToWord != null)
                {
                    this.EventEmailToWord();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void EmailToExcel()
        {
            try
            {
                if (this.EventEmailToExcel != null)
                {
                    this.EventEmailToExcel();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Printing is done entirely by the subscribed view, which owns the grid.
        /// </summary>
        private void PrintPivotGrid()
        {
            try
            {
                if (this.EventPrintPivotGrid != null)
                {
                    this.EventPrintPivotGrid();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Passes the chosen chart name through to the view unchanged.
        /// </summary>
        private void ChartControlChanged(String chartName)
        {
            try
            {
                //LOAD SQL CHART CONTROL
                if (this.EventChartControlLoad != null)
                {
                    this.EventChartControlLoad(chartName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Writes one tracking record with the current time, user and cube type cast to its integer
        /// value; callers do not await it, and errors are shown here.
        /// </summary>
        async void AmendCudeTrackingAsync(String viewName, String cubeName, mEnums.PL_CubeType cubeType)
        {
            try
            {
                //Cube Tracking
                await this._businessIntelligenceOLAPDB.CubeTracking(cubeName, viewName, System.DateTime.Now, CommonProperties.PL_oCurrentUser.UserName, (int)cubeType);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads company email options first, then sends the file at filePath with the view name.
        /// </summary>
        public async void SendMail(String viewname, String filePath)
        {
            try
            {
                var email = new Email();
                // Must complete before SendMail so the Email object has its settings.
                await email.GetCompanyOptions();

                // No extra recipient list and an empty final argument are passed.
                email.SendMail(viewname, filePath, (List<string>)null, "");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Converts an older "OlapPage" layout into an XtraSerializer document by collecting each
        /// field's name, summary and format into a table, marking which area each listed field sits
        /// in, then building the new XML; returns null when the root is not "OlapPage".
        /// </summary>
        public XmlDocument ConvertCubeView(string cubeView)
        {
            //Using datatable to manage the Data
            DataTable dtFiledInfo = new DataTable();
            // Every field becomes one row with these four text columns; "Type" ends up holding
            // either "Fields" (not placed) or an area name.
            dtFiledInfo.Columns.Add("name");
            dtFiledInfo.Columns.Add("subtotal");
            dtFiledInfo.Columns.Add("format");
            dtFiledInfo.Columns.Add("Type");

            // The input is parsed again here, so this method can be called with any XML string,
            // not just the document RbOpenOLAP loaded.
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.LoadXml(cubeView);

            //Get the Root node
            XmlNode root = doc.SelectSingleNode("OlapPage");

            // Any other root returns null.
            if (root != null)
            {
                //Get All Fields Node
                XmlNode nodeFields = root.SelectSingleNode("Fields");
                XmlNode nodeRowFields = root.SelectSingleNode("RowFields");
                XmlNode nodeColumnFields = root.SelectSingleNode("ColumnFields");
                XmlNode nodeValueFields = root.SelectSingleNode("ValueFields");

                //Getting All fields and saving it to a datatable
                if (nodeFields != null)
                {
                    // Each child of Fields with attributes becomes one row; child nodes without
                    // attributes, such as text, are skipped.
                    foreach (XmlNode node in nodeFields.ChildNodes)
                    {
                        if (node.Attributes != null)
                        {
                            DataRow row = dtFiledInfo.NewRow();
                            foreach (XmlAttribute attItem in node.Attributes)
                            {
                                // Only these four attribute names are copied; other attributes on
                                // the field are dropped.
                                if (attItem.Name == "name" ||
                                    attItem.Name == "subtotal" ||
                                    attItem.Name == "format" ||
                                    attItem.Name == "Type")
                                {
                                    row[attItem.Name] = attItem.Value;
                                }
                            }
                            // Overwrites any copied Type so every field starts as unplaced;
                            // SetFieldsArea then marks the placed ones.
                            row["Type"] = "Fields";
                            dtFiledInfo.Rows.Add(row);
                        }
                    }
                }

                // Getting Filed list and setting the area

                if (nodeRowFields != null)
                {
                    // Rows, columns and values are applied in that order, so a field listed in
                    // more than one ends up in the last area applied.
                    dtFiledInfo = SetFieldsArea(dtFiledInfo, nodeRowFields, "RowArea");
                }

                if (nodeColumnFields != null)
                {
                    dtFiledInfo = SetFieldsArea(dtFiledInfo, nodeColumnFields, "ColumnArea");
                }

                if (nodeValueFields != null)
                {
                    dtFiledInfo = SetFieldsArea(dtFiledInfo, nodeValueFields, "DataArea");
                }

                //Once we have Filed Table then we can convert it to Cube Format
                doc = this.ConvertCube(dtFiledInfo, root);
                return doc;
            }

            // Returned when the root is not "OlapPage"; RbOpenOLAP calls this only after seeing
            // that root.
            return null;
        }

        /// <summary>
        /// Marks the area of each field listed under nodeRoot by matching every attribute of each
        /// listed node against the table column of the same name; the first matching row gets the
        /// area name in Type.
        /// </summary>
        internal DataTable SetFieldsArea(DataTable dtFields, XmlNode nodeRoot, String area)
        {
            // The same table is changed in place and returned.
            DataTable dtFiledInfo = dtFields;
            foreach (XmlNode item in nodeRoot.ChildNodes)
            {
                if (item.Attributes != null)
                {
                    foreach (XmlAttribute xmlAtt in item.Attributes)
                    {
                        // For a listed node with name="Region", this finds the rows whose "name"
                        // column is "Region" and yields their positions.
                        var rows = dtFiledInfo.AsEnumerable().Select((x, index) => new { x, index }).Where(p => p.x[xmlAtt.Name].ToString() == xmlAtt.Value).Select(n => n.index);
                        if (rows != null && rows.Count() > 0)
                        {
                            // Only the first match is updated, so duplicate field names keep the
                            // remaining rows as they were.
                            dtFiledInfo.Rows[rows.First()]["Type"] = area;
                        }
                    }
                }
            }

            return dtFiledInfo;
        }

        /// <summary>
        /// Builds a new XtraSerializer document: root attributes carry the date filter and total
        /// settings, and property nodes describe the grid and each field for the DevExpress layout
        /// format.
        /// </summary>
        internal XmlDocument ConvertCube(DataTable dtFields, XmlNode nodeRoot)
        {
            //Get the Tabel with Proper Fileds Type.
            DataTable dtFiledInfo = dtFields;

            //Load blank XML Documet
            XmlDocument doc = new XmlDocument();

            //Setting up the Root node
            XmlElement xtraSerializer = doc.CreateElement("XtraSerializer");
            // These two attributes identify the document as a PivotGridControl layout.
            xtraSerializer.SetAttribute("version", "1.0");
            xtraSerializer.SetAttribute("application", "PivotGridControl");

            // The older format names its date attributes "DateFrom" and "DateTo"; they are
            // rewritten below as "FromDate" and "ToDate", which LoadPivotGridSettings reads.
            XmlNode dateFrom = nodeRoot.Attributes.GetNamedItem("DateFrom");
            XmlNode dateTo = nodeRoot.Attributes.GetNamedItem("DateTo");
            XmlNode dateFilterColumn = nodeRoot.Attributes.GetNamedItem("DateFilterColumn");

            // A missing or blank date becomes today; a present date is reparsed and written as
            // "dd-MMM-yyyy", which Convert.ToDateTime in LoadPivotGridSettings parses back.
            if (dateFrom != null)
            {
                DateTime dtFrom = string.IsNullOrWhiteSpace(dateFrom.Value) ?
                                                DateTime.Now.Date : Convert.ToDateTime(dateFrom.Value);
                xtraSerializer.SetAttribute("FromDate", dtFrom.Date.ToString("dd-MMM-yyyy"));
            }
            else if (dateFrom == null)
            {
                xtraSerializer.SetAttribute("FromDate", DateTime.Now.Date.ToString("dd-MMM-yyyy"));
            }

            if (dateTo != null)
            {
                DateTime dtTo = string.IsNullOrWhiteSpace(dateTo.Value) ? DateTime.Now.Date : Convert.ToDateTime(dateTo.Value);
                xtraSerializer.SetAttribute("ToDate", dtTo.Date.ToString("dd-MMM-yyyy"));
            }
            else if (dateTo == null)
            {
                xtraSerializer.SetAttribute("ToDate", DateTime.Now.Date.ToString("dd-MMM-yyyy"));
            }

            // An absent or blank column is written as an empty string, which LoadPivotGridSettings
            // maps to the placeholder.
            if (dateFilterColumn != null)
            {
                String strDatecol = !String.IsNullOrWhiteSpace(dateFilterColumn.Value) ? dateFilterColumn.Value : "";
                xtraSerializer.SetAttribute("DateFilterColumn", strDatecol);
            }
            else if (dateFilterColumn == null)
            {
                xtraSerializer.SetAttribute("DateFilterColumn", "");
            }

            // Converted layouts always get the default totals (row totals on, others off) and a
            // blank criteria, which LoadPivotGridSettings turns into "Today".
            xtraSerializer.SetAttribute("RowTotal", true.ToString());
            xtraSerializer.SetAttribute("ColumnTotal", false.ToString());
            xtraSerializer.SetAttribute("RowSubTotal", false.ToString());
            xtraSerializer.SetAttribute("ColumnSubTotal", false.ToString());
            xtraSerializer.SetAttribute("DateFilterCriteria", "");
            
            // Appended before any property node is built so DocumentElement refers to this element
            // from here on.
            doc.AppendChild(xtraSerializer);

            //Property nodes
            XmlElement root = doc.CreateElement("property");
            // This property wraps every grid setting and the field list below.
            root.SetAttribute("name", "$PivotGridControl"); root.SetAttribute("iskey", "true"); root.SetAttribute("value", "PivotGridControl");
            // Prepending into an empty root makes it the first child; the version node prepended
            // at the end moves ahead of it.
            doc.DocumentElement.PrependChild(root);

            XmlElement Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "ChartFieldValuesProvideMode"); Property1.InnerText = "DisplayText";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "IsPrefilterEnabled"); Property1.InnerText = "true";
            root.AppendChild(Property1);

            // SetChildNode already appends the Fields node to root; appending it again moves a
            // node that is already in the tree rather than copying it, so it stays once, after
            // IsPrefilterEnabled.
            root.AppendChild(SetChildNode(dtFiledInfo, root, doc));

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "DataFieldUnboundExpressionMode"); Property1.InnerText = "UseSummaryValues";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "FieldListSplitterY"); Property1.InnerText = "300";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            // Always "Far", matching the default row-total location set in the constructor.
            Property1.SetAttribute("name", "RowTotalsLocation"); Property1.InnerText = "Far";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "RowTreeWidth"); Property1.InnerText = "202";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "ChartSelectionOnly"); Property1.InnerText = "false";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "UseAsyncMode"); Property1.InnerText = "true";
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "AllowConditionalFormattingMenu"); Property1.InnerText = "true";
            root.AppendChild(Property1);

            // Empty group and recent-filter collections, marked as keyed lists with zero items.
            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "Groups"); Property1.SetAttribute("iskey", "true"); Property1.SetAttribute("value", "0");
            root.AppendChild(Property1);

            Property1 = doc.CreateElement("property");
            Property1.SetAttribute("name", "MRUFilters"); Property1.SetAttribute("iskey", "true"); Property1.SetAttribute("value", "0");
            root.AppendChild(Property1);

            //Version Node
            XmlElement verNode = doc.CreateElement("property");
            // Placed first under the root with a null value.
            verNode.SetAttribute("name", "#LayoutVersion"); verNode.SetAttribute("isnull", "true");
            doc.DocumentElement.PrependChild(verNode);

            return doc;
        }

        /// <summary>
        /// Builds the "Fields" collection node with one numbered child per table row, appends it to
        /// childProperty and returns it.
        /// </summary>
        public XmlElement SetChildNode(DataTable dtFileds, XmlElement childProperty, XmlDocument document)
        {
            var rootProperty = document.CreateElement("property");
            // The item count written here must equal the number of Item children added below,
            // which the loop guarantees.
            rootProperty.SetAttribute("name", "Fields"); rootProperty.SetAttribute("iskey", "true"); rootProperty.SetAttribute("value", dtFileds.Rows.Count.ToString());
            childProperty.AppendChild(rootProperty);

            for (int rowCount = 0; rowCount < dtFileds.Rows.Count; rowCount++)
            {
                var dr = dtFileds.Rows[rowCount];

                var ParentProperty = document.CreateElement("property");
                // Items are numbered from 1, so the first row becomes "Item1".
                ParentProperty.SetAttribute("name", "Item" + (rowCount + 1)); ParentProperty.SetAttribute("isnull", "true"); ParentProperty.SetAttribute("iskey", "true");

                #region Filed Name
                var property = document.CreateElement("property");
                property.SetAttribute("name", "Name");
                // Same cleaning rule as LoadFiledList, so a field named "Net Sales %" is
                // "pgfNetSales" in both places and the layout matches the grid's fields.
                property.InnerText = ("pgf" + Regex.Replace(dr["name"].ToString(), "[^0-9a-zA-Z]+", ""));
                ParentProperty.AppendChild(property);
                #endregion

                #region Filed Type
                // Unplaced "Sum" fields default to the data area and other unplaced fields to the
                // column area; placed fields keep the area SetFieldsArea gave them.
                if (!String.IsNullOrWhiteSpace(dr["subtotal"].ToString()) && dr["subtotal"].ToString() == "Sum")
                {
                    var fileType = document.CreateElement("property");
                    fileType.SetAttribute("name", "Area");
                    fileType.InnerText = (dr["Type"].ToString() == "Fields" ? "DataArea" : dr["Type"].ToString());
                    ParentProperty.AppendChild(fileType);
                }
                else
                {
                    var fileType = document.CreateElement("property");
                    fileType.SetAttribute("name", "Area");
                    fileType.InnerText = (dr["Type"].ToString() == "Fields" ? "ColumnArea" : dr["Type"].ToString());
                    ParentProperty.AppendChild(fileType);
                }
                #endregion

                #region Caption
                var caption = document.CreateElement("property");
                caption.SetAttribute("name", "Caption");
                caption.InnerText = dr["name"].ToString();
                ParentProperty.AppendChild(caption);
                #endregion

                #region FiledName
                var fieldName = document.CreateElement("property");
                fieldName.SetAttribute("name", "FieldName");
                fieldName.InnerText = dr["name"].ToString();
                ParentProperty.AppendChild(fieldName);
                #endregion

                #region Filed SubTotal
                var fieldsubTotal = document.CreateElement("property");
                fieldsubTotal.SetAttribute("name", "SummaryType");
                fieldsubTotal.InnerText = dr["subtotal"].ToString();
                ParentProperty.AppendChild(fieldsubTotal);

                // The summary name is shown only for summed fields, matching what LoadFiledList
                // does for numeric fields.
                if (!String.IsNullOrWhiteSpace(dr["subtotal"].ToString()) && dr["subtotal"].ToString() == "Sum")
                {
                    var summary = document.CreateElement("property");
                    summary.SetAttribute("name", "ShowSummaryTypeName"); summary.InnerText = "true";
                    ParentProperty.AppendChild(summary);
                }
                #endregion
                var property1 = document.CreateElement("property");
                // Only fields that were listed in a row, column or value area are visible; the
                // rest stay available but hidden.
                property1.SetAttribute("name", "Visible"); property1.InnerText = (dr["Type"].ToString() != "Fields" ? "true" : "false");
                ParentProperty.AppendChild(property1);

                // The cell format is written only when the older layout had one.
                if (!String.IsNullOrWhiteSpace(dr["format"].ToString()))
                {
                    var format = document.CreateElement("property");
                    format.SetAttribute("name", "CellFormat");
                    format.InnerText = dr["format"].ToString();
                    ParentProperty.AppendChild(format);
                }

                var property2 = document.CreateElement("property");
                property2.SetAttribute("name", "SerializedSortByField"); property2.SetAttribute("isnull", "true");
                ParentProperty.AppendChild(property2);

                var property3 = document.CreateElement("property");
                property3.SetAttribute("name", "SortByConditions"); property3.SetAttribute("iskey", "true"); property3.SetAttribute("value", "0");
                ParentProperty.AppendChild(property3);

                // ShowBlanks and FilterType are nested inside this FilterValues node rather than
                // added beside it.
                var property4 = document.CreateElement("property");
                property4.SetAttribute("name", "FilterValues"); property4.SetAttribute("isnull", "true"); property4.SetAttribute("iskey", "true");
                ParentProperty.AppendChild(property4);

                var property5 = document.CreateElement("property");
                property5.SetAttribute("name", "ShowBlanks"); property5.InnerText = "true";
                property4.AppendChild(property5);

                var property6 = document.CreateElement("property");
                property6.SetAttribute("name", "FilterType "); property6.InnerText = "Excluded";
                property4.AppendChild(property6);

                // Each finished item is added to the Fields node in row order.
                rootProperty.AppendChild(ParentProperty);
            }

            // The caller appends this node to root again, which leaves it where it already sits.
            return rootProperty;
        }
        #endregion
    }
}
