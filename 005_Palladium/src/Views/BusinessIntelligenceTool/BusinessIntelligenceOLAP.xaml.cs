/*
 * Backs a window that shows a pivot grid for one business intelligence entity and carries out the
 * requests its view model raises as events: saving and opening layouts, exporting or e-mailing the
 * grid as Word, PDF or Excel files, printing, adding calculated fields, switching chart types and
 * periodic refresh. The view model is built in the Loaded handler, not the constructor, and every
 * view-model handler is attached there before StandardViewValueChanged is called. Exports write a
 * timestamped file to the Internet cache folder, then either open it or pass its path to SendMail.
 * Layout saves serialize the grid to XML and add date-filter and total settings as root attributes
 * before returning the string to the view model. Most handlers catch every exception and show it
 * through ErrorDialog instead of letting it escape.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Shapes;

using DevExpress.Xpf.Core;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.PivotGrid.Internal;
using DevExpress.Xpf.PivotGrid;

using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.BusinessIntelligenceTool;
using System.ComponentModel;
using DevExpress.Charts.Designer;
using DevExpress.Xpf.Charts;
using System.IO;


namespace Palladium.Views.BusinessIntelligenceTool
{
    public partial class BusinessIntelligenceOLAP : ViewBase
    {
        #region DECLARATIONS
        /// <summary>
        /// Focus BusinessIntelligenceData
        /// </summary>
        private ViewModels.BusinessIntelligenceTool.BusinessIntelligenceOLAPViewModel _businessIntelligenceOLAPViewModel { get; set; }
        /// <summary>
        /// Entity passed to the constructor and kept until ViewBase_Loaded uses it to build the
        /// view model.
        /// </summary>
        private Palladium.Entities.BusinessIntelligenceEntity _businessIntelligenceEntity { get; set; }
        /// <summary>
        /// Windows Forms timer that drives auto refresh. It starts disabled and is switched on only
        /// by the EventTimerTickLoad handler, which also sets its interval in milliseconds.
        /// </summary>
        System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
        #endregion

        #region CONSTRUCTORS/DESTRUCTORS
        /// <param name="businessIntelligenceEntity"></param>
        public BusinessIntelligenceOLAP(Palladium.Entities.BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            // A null entity throws while Title is built, before InitializeComponent runs, and the
            // error is shown instead of being thrown to the caller.
            try
            {
                timer.Enabled = false;
                // Tick is wired here, but ticks only occur once the EventTimerTickLoad handler
                // enables the timer. ViewBase_Closing removes this handler again.
                timer.Tick += Timer_Tick;
                Title = "Business Intelligence - " + businessIntelligenceEntity.ViewName;
                InitializeComponent();
                _businessIntelligenceEntity = businessIntelligenceEntity;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion

        private void Timer_Tick(object sender, EventArgs e)
        {
            // Each tick asks the view model to reload data. The view model exists by then because
            // the timer is only enabled from a view-model event, and the view model is created in
            // ViewBase_Loaded before any of its events are handled.
            _businessIntelligenceOLAPViewModel.RbRefreshData();
        }

        /// <summary>
        /// Focus FieldSetting Box EventFieldSettingChange
        /// </summary>
        /// <param name="pivotGridFieldSetting"></param>
        private PivotGridField PivotGridFieldSettings_EventFieldSettingChange(PivotGridField pivotGridFieldSetting)
        {
            // Raised through the static EventFieldSettingChange. Returns the dialog's edited field
            // when the user accepts. ShowDialog returns a nullable bool, so both false and null
            // (window closed without a result) send null back to the event's caller.
            FieldSettingsDialog fieldSettingsDialog = new FieldSettingsDialog(pivotGridFieldSetting);
            if (fieldSettingsDialog.ShowDialog() == true)
            {
                return fieldSettingsDialog.syspivotGridField;
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Focus ChartsofPivotGird EventChartChangeLoad
        /// </summary>
        /// <param name="chartName"></param>
        private void _businessIntelligenceOLAPViewModel_EventChartControlLoad(string chartName)
        {
            try
            {
                // Maps a chart name from the view model to a series template. Bar, area, line,
                // spline, step, scatter and point names rebuild chrControl with a new XYDiagram2D,
                // while Pie2D and NestedDonut2D rebuild chrControlPie with a SimpleDiagram2D.
                // Every template binds to the data members Arguments, Values and Series, so the
                // chart's data source must expose members with those names. A name that matches no
                // case leaves both charts as they are.
                switch (chartName)
                {
                    case "SidebySideBar2D":
                        // The series template and series data member belong to the diagram, so
                        // they are set after the diagram is replaced. Setting them first would
                        // attach them to the old diagram.
                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new BarSideBySideSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        // Bar templates get a per-point slide-in animation, set on the template so
                        // every series generated from it has it.
                        chrControl.Diagram.SeriesTemplate.SetPointAnimation(new Bar2DSlideFromRightAnimation());
                        // SeriesDataMember makes the chart generate one series per distinct Series
                        // value, each built from the template above.
                        chrControl.Diagram.SeriesDataMember = "Series";
                        // Brings the bar chart document pane to the front so the rebuilt chart is
                        // visible.
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "StackedBar2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new BarStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetPointAnimation(new Bar2DSlideFromRightAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "FullStackedBar2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new BarFullStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetPointAnimation(new Bar2DSlideFromRightAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        break;
                    case "SideBySideFullStackedBar2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new BarSideBySideFullStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetPointAnimation(new Bar2DSlideFromRightAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "SideBySideStackedBar2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new BarSideBySideStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetPointAnimation(new Bar2DSlideFromRightAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        break;
                    case "StackedArea2D":

                        chrControl.Diagram = new XYDiagram2D();

                        // Area templates are drawn at 0.4 transparency, which lets areas behind
                        // them show through. They use a series-level grow-up animation instead of
                        // the per-point slide used by bars.
                        chrControl.Diagram.SeriesTemplate = new AreaStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "FullStackedArea2D":
                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new AreaFullStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        break;
                    case "FullStackedStepArea2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new AreaStepFullStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "StackedStepArea2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new AreaStepStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        break;
                    case "SplineAreaFullStacked2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new SplineAreaFullStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "SplineAreaStacked2D":
                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new SplineAreaStackedSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "Area2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new AreaSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "SplineArea2D":
                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new SplineAreaSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "StepArea2D":

                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new AreaStepSeries2D() { Transparency = 0.4 };
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesTemplate.SetSeriesAnimation(new Area2DGrowUpAnimation());
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "Line2D":
                        chrControl.Diagram = new XYDiagram2D();

                        // Line, spline, scatter, step and point templates set no animation of
                        // their own.
                        chrControl.Diagram.SeriesTemplate = new LineSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "Spline2D":
                        chrControl.Diagram = new XYDiagram2D();

                        chrControl.Diagram.SeriesTemplate = new SplineSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "ScatterLine2D":
                        chrControl.Diagram = new XYDiagram2D();
                        chrControl.Diagram.SeriesTemplate = new LineScatterSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "StackedLine2D":
                        chrControl.Diagram = new XYDiagram2D();
                        chrControl.Diagram.SeriesTemplate = new LineStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "FullStackedLine2D":
                        chrControl.Diagram = new XYDiagram2D();
                        chrControl.Diagram.SeriesTemplate = new LineFullStackedSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "StepLine2D":
                        chrControl.Diagram = new XYDiagram2D();
                        chrControl.Diagram.SeriesTemplate = new LineStepSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "Point2D":
                        chrControl.Diagram = new XYDiagram2D();
                        chrControl.Diagram.SeriesTemplate = new PointSeries2D();
                        chrControl.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControl.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControl.Diagram.SeriesDataMember = "Series";
                        paneDocBarChart.IsSelectedItem = true;
                        break;
                    case "Pie2D":
                        // Pie-type charts go to the separate chrControlPie control and its own
                        // document pane, so the XY chart above is left untouched.
                        chrControlPie.Diagram = new SimpleDiagram2D();
                        chrControlPie.Diagram.SeriesTemplate = new PieSeries2D();
                        chrControlPie.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControlPie.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControlPie.Diagram.SeriesTemplate.SetSeriesAnimation(new Pie2DFanAnimation());
                        chrControlPie.Diagram.SeriesDataMember = "Series";
                        chrControlPie.Diagram.SeriesTemplate.ToolTipEnabled = true;
                        chrControlPie.Diagram.SeriesTemplate.LabelsVisibility = true;
                        paneDocPieChart.IsSelectedItem = true;
                        // The label shows the series, the value with one decimal place (F1) and
                        // the argument. Overlapping labels are justified around their points, with
                        // an indent of 50.
                        chrControlPie.Diagram.SeriesTemplate.Label = new SeriesLabel()
                        {
                            TextPattern = "{S}:{V:F1} {A}",
                            ResolveOverlappingMode = ResolveOverlappingMode.JustifyAroundPoint,
                            Indent = 50
                        };
                        // The label position is set through attached properties on the label. The
                        // pie position arranges labels in two columns beside the pie.
                        PieSeries.SetLabelPosition(chrControlPie.Diagram.SeriesTemplate.Label, PieLabelPosition.TwoColumns);
                        BarSideBySideSeries2D.SetLabelPosition(chrControlPie.Diagram.SeriesTemplate.Label, Bar2DLabelPosition.Outside);
                        chrControlPie.Diagram.SeriesTemplate.SetPointAnimation(new Pie2DGrowUpAnimation());
                        // This series animation replaces the fan animation set earlier in the same
                        // case, because the attached value is set a second time.
                        chrControlPie.Diagram.SeriesTemplate.SetSeriesAnimation(new Pie2DFanZoomInAnimation());
                        break;
                    case "NestedDonut2D":
                        chrControlPie.Diagram = new SimpleDiagram2D();
                        // The nested donut uses the same bindings, label pattern and animations as
                        // the pie, but spreads overlapping labels with JustifyAllAroundPoint.
                        chrControlPie.Diagram.SeriesTemplate = new NestedDonutSeries2D();
                        chrControlPie.Diagram.SeriesTemplate.ArgumentDataMember = "Arguments";
                        chrControlPie.Diagram.SeriesTemplate.ValueDataMember = "Values";
                        chrControlPie.Diagram.SeriesTemplate.SetSeriesAnimation(new Pie2DFanAnimation());
                        chrControlPie.Diagram.SeriesDataMember = "Series";
                        chrControlPie.Diagram.SeriesTemplate.ToolTipEnabled = true;
                        chrControlPie.Diagram.SeriesTemplate.LabelsVisibility = true;
                        paneDocPieChart.IsSelectedItem = true;
                        chrControlPie.Diagram.SeriesTemplate.Label = new SeriesLabel()
                        {
                            TextPattern = "{S}:{V:F1} {A}",
                            ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint,
                            Indent = 50
                        };
                        BarSideBySideSeries2D.SetLabelPosition(chrControlPie.Diagram.SeriesTemplate.Label, Bar2DLabelPosition.Outside);
                        PieSeries.SetLabelPosition(chrControlPie.Diagram.SeriesTemplate.Label, PieLabelPosition.TwoColumns);
                        chrControlPie.Diagram.SeriesTemplate.SetPointAnimation(new Pie2DGrowUpAnimation());
                        chrControlPie.Diagram.SeriesTemplate.SetSeriesAnimation(new Pie2DFanZoomInAnimation());
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void _businessIntelligenceOLAPViewModel_EventExportToWord()
        {
            // Handles the view model's Word export request by writing the pivot grid to a .docx
            // file and then opening that file.
            try
            {
                // The file goes into the user's Internet cache with a timestamp in its name. The
                // HH format is the 24-hour clock.
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".docx");
                if (!string.Empty.Equals(path))
                {
                    // Two exports of the same view within one second build the same path, because
                    // the timestamp stops at seconds.
                    pivotGrid.ExportToDocx(path);
                    System.Diagnostics.Process.Start(path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        private void _businessIntelligenceOLAPViewModel_EventExportToPDF()
        {
            try
            {
                // Same naming as the Word export with a .pdf extension: the cleaned view name, an
                // underscore, then a 14-digit timestamp.
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".pdf");
                if (!string.Empty.Equals(path))
                {
                    pivotGrid.ExportToPdf(path);
                    System.Diagnostics.Process.Start(path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Turns a view name into something usable as a file name. Backslashes become underscores,
        /// and / : ? " &lt; &gt; | are removed; all other characters are kept. For example,
        /// Sales/Q1: East becomes SalesQ1 East. A null name throws NullReferenceException, which
        /// the export and e-mail handlers catch and show.
        /// </summary>
        public static String ReplaceUnwantedCharaters(String originalPath)
        {
            originalPath = originalPath.Replace("\\", "_");
            originalPath = originalPath.Replace("/", "");
            originalPath = originalPath.Replace(":", "");
            originalPath = originalPath.Replace("?", "");
            originalPath = originalPath.Replace("\"", "");
            originalPath = originalPath.Replace("<", "");
            originalPath = originalPath.Replace(">", "");
            originalPath = originalPath.Replace("|", "");
            return originalPath;
        }

        private void _businessIntelligenceOLAPViewModel_EventExportToExcel()
        {
            try
            {
                // Same naming as the other exports, with an .xlsx extension.
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".xlsx");
                if (!string.Empty.Equals(path))
                {
                    DevExpress.XtraPivotGrid.PivotXlsxExportOptions options = new DevExpress.XtraPivotGrid.PivotXlsxExportOptions();
                    // WYSIWYG export writes the grid as it is laid out on screen rather than as a
                    // flat data table.
                    options.ExportType = DevExpress.Export.ExportType.WYSIWYG;
                    // These properties are set on the grid control itself and are not restored
                    // afterwards. Unmerged field values and hidden data and column headers
                    // therefore stay in effect for later print previews and exports, including the
                    // e-mail exports.
                    pivotGrid.MergeRowFieldValues = false;
                    pivotGrid.MergeColumnFieldValues = false;
                    pivotGrid.PrintDataHeaders = false;
                    pivotGrid.PrintColumnHeaders = false;

                    pivotGrid.ExportToXlsx(path, options );
                    System.Diagnostics.Process.Start(path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void _businessIntelligenceOLAPViewModel_EventPrintPivotGrid()
        {
            try
            {
                // Opens the print preview for the grid, passing this window along with the
                // document and window titles. It reflects any print-related grid properties left
                // by an earlier Excel export.
                pivotGrid.ShowPrintPreview(this, "Preview Document", "Print Preview");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void _businessIntelligenceOLAPViewModel_EventAddCutomField()
        {
            try
            {
                // Returns early only when both the expression box and the name box are blank. If
                // either one holds text, a field is added, so a name with no expression, or an
                // expression with no name, is still accepted.
                if (string.IsNullOrWhiteSpace(Convert.ToString(editItemFieldExpression.EditValue)) && string.IsNullOrWhiteSpace(Convert.ToString(editItemFieldName.EditValue)))
                {
                    return;
                }
                // GetNewInvisibleField reads the name and expression boxes, so they must not be
                // cleared before this call.
                PivotGridField curField = GetNewInvisibleField();
                // Lets the user change both the summary type and the summary display type of the
                // new field from the grid.
                PivotGridFieldSettings.SetAllowFieldSummaryDisplayTypeChanging(curField, true);
                PivotGridFieldSettings.SetAllowFieldSummaryTypeChanging(curField, true);

                // The field is built hidden and made visible only here, just before it joins the
                // grid. pivotGrid_FieldUnboundExpressionChanged copies expressions only from
                // hidden fields, so this visible field no longer feeds the expression box.
                curField.Visible = true;

                pivotGrid.Fields.Add(curField);
                // The name box is refilled with the next free NewField name, which now skips the
                // field just added. The expression box is emptied for the next field.
                editItemFieldName.EditValue = GetUniqueFieldName();
                editItemFieldExpression.EditValue = string.Empty;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        private void _businessIntelligenceOLAPViewModel_EventTimerTickLoad(bool isAutoRefresh, decimal refreshInterval)
        {
            try
            {
                // Auto refresh runs only when it is enabled with a positive interval in minutes;
                // anything else stops the timer. Minutes are converted to milliseconds, so 5 gives
                // 5 * 60 * 1000 = 300000. Convert.ToInt32 rounds a fractional decimal to the
                // nearest whole number, with ties going to the even one, so 2.5 becomes 2.
                if (isAutoRefresh && refreshInterval > 0)
                {
                    // A timer that is already running keeps its current interval. A new interval
                    // takes effect only after auto refresh has been turned off and on again.
                    if (!timer.Enabled)
                    {
                        timer.Interval = Convert.ToInt32(refreshInterval) * 60 * 1000;
                        timer.Enabled = true;
                        timer.Start();
                    }
                }
                else
                {
                    timer.Enabled = false;
                    timer.Stop();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <param name="viewDefinition"></param>
        private void _businessIntelligenceOLAPViewModel_EventRbOpenOLAP(Stream viewDefinition)
        {
            try
            {
                // Replaces the grid's fields and layout with the stream's contents. The stream is
                // read from its current position, which the caller must set.
                pivotGrid.RestoreLayoutFromStream(viewDefinition);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }


        private void _businessIntelligenceOLAPViewModel_EventRbSaveOLAP(DateTime dateFrom, DateTime dateTo, string dateFilterColumn, bool rowTotal, bool columnTotal, bool rowSubTotal, bool columnSubTotal, string dateFilterCriteria)
        {
            try
            {
                // The saved definition is the grid layout XML with the filter and total settings
                // added. If building it fails, the error is shown and an empty string is passed on
                // to SaveCube.
                string xmlDef = GenerateLayoutCube(dateFrom, dateTo, dateFilterColumn, rowTotal, columnTotal, rowSubTotal, columnSubTotal, dateFilterCriteria);
                _businessIntelligenceOLAPViewModel.SaveCube(xmlDef);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        private void _businessIntelligenceOLAPViewModel_EventRbSaveAsOLAP(DateTime dateFrom, DateTime dateTo, string dateFilterColumn, bool rowTotal, bool columnTotal, bool rowSubTotal, bool columnSubTotal, string dateFilterCriteria)
        {
            try
            {
                // Asks for a new name first. Nothing is saved if the dialog is cancelled or if the
                // custom cube option is not checked.
                BusinessIntelligenceOLAPCubeNewName businessIntelligenceOLAPCubeNewName = new BusinessIntelligenceOLAPCubeNewName();
                if (businessIntelligenceOLAPCubeNewName.ShowDialog() == true)
                {
                    // The new view name is taken from the dialog's text box as typed.
                    string viewName = businessIntelligenceOLAPCubeNewName.txtNewSaveFileName.Text;
                    if (businessIntelligenceOLAPCubeNewName.radCustomCube.IsChecked == true)
                    {
                        string xmlDef = GenerateLayoutCube(dateFrom, dateTo, dateFilterColumn, rowTotal, columnTotal, rowSubTotal, columnSubTotal, dateFilterCriteria);
                        _businessIntelligenceOLAPViewModel.SaveAsCube(xmlDef,viewName,true);

                    }
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        #region PRIVATE METHODS
        /// <summary>
        /// Builds a calculated data-area field from the name and expression boxes without adding it
        /// to the grid. The field gets a unique NewFieldN value as its Name, while the name box
        /// supplies only its Caption. It starts hidden, so each caller decides when it shows. Its
        /// values are typed as Object and drawn with the UnboundFieldTemplate resource. On an error
        /// the error is shown and null is returned.
        /// </summary>
        private PivotGridField GetNewInvisibleField()
        {
            try
            {
                PivotGridField result = new PivotGridField(string.Empty, DevExpress.Xpf.PivotGrid.FieldArea.DataArea)
                {
                    ValueTemplate = (DataTemplate)Resources["UnboundFieldTemplate"],
                    Name = GetUniqueFieldName(),
                    Caption = Convert.ToString(editItemFieldName.EditValue),
                    Visible = false,
                    UnboundType = DevExpress.Xpf.PivotGrid.FieldUnboundColumnType.Object,
                    UnboundExpression = Convert.ToString(editItemFieldExpression.EditValue),
                    ShowSummaryTypeName = true,
                };
                return result;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return null;
            }
        }

        /// <summary>
        /// Returns NewField followed by the lowest number not already used as a field Name. Only
        /// Name is compared, not Caption.
        /// </summary>
        string GetUniqueFieldName()
        {
            try
            {
                string fieldName = "NewField";
                // With fields NewField0, NewField1 and NewField3 in the grid, i = 0 and 1 are
                // taken and i = 2 is free, so the result is NewField2. Numbers freed by removed
                // fields are therefore reused.
                int newIndex = Enumerable.Range(0, int.MaxValue).First(i => !pivotGrid.Fields.Select(x => x.Name).Contains(fieldName + i));
                return fieldName + newIndex;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return string.Empty;
            }
        }

        /// <summary>
        /// Serializes the grid layout and adds the date-filter and total settings as attributes of
        /// the XtraSerializer root element, then returns the root's outer XML. The defaults apply
        /// only to callers that omit arguments; both callers in this class pass all of them.
        /// </summary>
        private string GenerateLayoutCube(DateTime dateFrom, DateTime dateTo, string dateFilterColumn = "", bool rowTotal = true, bool columnTotal = false, bool rowSubTotal = false, bool columnSubTotal = false, string dateFilterCriteria = "")
        {
            try
            {
                // The layout is written to memory, and the position is reset to 0 so the reader
                // starts at the beginning. Without the reset, ReadToEnd would return nothing.
                var memoryStream = new MemoryStream();
                pivotGrid.SaveLayoutToStream(memoryStream);
                memoryStream.Flush();
                memoryStream.Position = 0;
                var streamReader = new StreamReader(memoryStream);
                XmlDocument xmlDocument = new XmlDocument();
                // With no resolver set, external resources referenced by the XML are not fetched
                // while it is parsed.
                xmlDocument.XmlResolver = null;
                xmlDocument.LoadXml(streamReader.ReadToEnd());

                // SelectSingleNode with a bare name matches the document element only if it is
                // named XtraSerializer. Otherwise it returns null, the first Append throws, and
                // the catch returns an empty string.
                XmlNode rootNode = xmlDocument.SelectSingleNode("XtraSerializer");
                XmlAttribute xmlAttributeFromDate = xmlDocument.CreateAttribute("FromDate");
                // Dates keep only their day part and are written as a two-digit day, an
                // abbreviated month name and a four-digit year. The month name follows the current
                // culture.
                xmlAttributeFromDate.Value = dateFrom.Date.ToString("dd-MMM-yyyy");
                rootNode.Attributes.Append(xmlAttributeFromDate);

                XmlAttribute xmlAttributeToDate = xmlDocument.CreateAttribute("ToDate");
                xmlAttributeToDate.Value = dateTo.Date.ToString("dd-MMM-yyyy");
                rootNode.Attributes.Append(xmlAttributeToDate);
                
                XmlAttribute xmlAttributeDateFilterColumn = xmlDocument.CreateAttribute("DateFilterColumn");
                xmlAttributeDateFilterColumn.Value = dateFilterColumn;
                rootNode.Attributes.Append(xmlAttributeDateFilterColumn);

                XmlAttribute xmlAttributeDateFilterCriteria = xmlDocument.CreateAttribute("DateFilterCriteria");
                xmlAttributeDateFilterCriteria.Value = dateFilterCriteria;
                rootNode.Attributes.Append(xmlAttributeDateFilterCriteria);

                XmlAttribute xmlAttributeRowTotal = xmlDocument.CreateAttribute("RowTotal");
                // bool.ToString writes True or False.
                xmlAttributeRowTotal.Value = rowTotal.ToString();
                rootNode.Attributes.Append(xmlAttributeRowTotal);

                XmlAttribute xmlAttributeColumnTotal = xmlDocument.CreateAttribute("ColumnTotal");
                xmlAttributeColumnTotal.Value = columnTotal.ToString();
                rootNode.Attributes.Append(xmlAttributeColumnTotal);

                XmlAttribute xmlAttributeRowSubTotal = xmlDocument.CreateAttribute("RowSubTotal");
                xmlAttributeRowSubTotal.Value = rowSubTotal.ToString();
                rootNode.Attributes.Append(xmlAttributeRowSubTotal);

                XmlAttribute xmlAttributeColumnSubTotal = xmlDocument.CreateAttribute("ColumnSubTotal");
                xmlAttributeColumnSubTotal.Value = columnSubTotal.ToString();
                rootNode.Attributes.Append(xmlAttributeColumnSubTotal);
                
                // Only the root element's XML is returned, so any XML declaration the layout had
                // is left out.
                return rootNode.OuterXml;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return string.Empty;
            }
        }
        #endregion

        #region CONTROL EVENTS
        private void removeBonus_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // The bar button's Tag carries the FieldValueElementData of the clicked field
                // value, and its field is removed from the grid. A missing Tag or field does
                // nothing. A sender that is not a BarButtonItem throws, and the error is shown.
                FieldValueElementData elementData = (sender as BarButtonItem).Tag as FieldValueElementData;
                if (elementData != null && elementData.Field != null)
                    pivotGrid.Fields.Remove(elementData.Field);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ButtonField_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // The button's DataContext is the field value element it sits in, and the
                // expression editor opens for that element's field.
                FieldValueElementData elementData = (sender as Button).DataContext as FieldValueElementData;
                if (elementData != null && elementData.Field != null)
                    pivotGrid.ShowUnboundExpressionEditor(elementData.Field);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ButtonEditSettings_DefaultButtonClick(object sender, RoutedEventArgs e)
        {
            try
            {
                // Lets the expression editor be used before a field exists. A temporary hidden
                // field built from the current boxes is added so the grid can open the editor for
                // it. The edited expression is then copied back into the expression box and the
                // field is removed. While the field is in the grid,
                // pivotGrid_FieldUnboundExpressionChanged also copies its expression into the box,
                // because the field is hidden.
                PivotGridField curField = GetNewInvisibleField();
                PivotGridFieldSettings.SetAllowFieldSummaryDisplayTypeChanging(curField, true);
                PivotGridFieldSettings.SetAllowFieldSummaryTypeChanging(curField, true);
                curField.ShowSummaryTypeName = true;
                pivotGrid.Fields.Add(curField);
                pivotGrid.ShowUnboundExpressionEditor(curField);
                editItemFieldExpression.EditValue = curField.UnboundExpression;
                // Removing the temporary field leaves the grid's field list as it was. Only the
                // expression box keeps the result.
                pivotGrid.Fields.Remove(curField);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        private void pivotGrid_FieldUnboundExpressionChanged(object sender, PivotFieldEventArgs e)
        {
            try
            {
                // Hidden fields, such as the temporary one from
                // ButtonEditSettings_DefaultButtonClick, keep the expression box in step with the
                // editor. Changes to visible fields leave the box alone.
                if (e.Field != null && !e.Field.Visible)
                    editItemFieldExpression.EditValue = e.Field.UnboundExpression;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void pivotGrid_CustomSummary(object sender, PivotCustomSummaryEventArgs e)
        {
            try
            {
                // Each custom summary cell takes e.SummaryValue.Summary, the summary already
                // calculated for that cell's records, as its value.
                e.CustomValue = e.SummaryValue.Summary;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        private void pivotGrid_UnboundExpressionEditorCreated(object sender, PivotUnboundExpressionEditorEventArgs e)
        {
        }
        #endregion

        private void btnOpenChartDesigne_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // The button's Tag holds the ChartControl to edit, so the same handler serves any
                // button tagged with a chart.
                ChartDesigner chartDesigner = new ChartDesigner((sender as Button).Tag as ChartControl);
                chartDesigner.Show(this);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ViewBase_Closing(object sender, CancelEventArgs e)
        {
            // This event is static, so if this handler stayed attached, the event would keep this
            // window reachable after it closes.
            Palladium.ViewModels.BusinessIntelligenceTool.PivotGridFieldSettings.EventFieldSettingChange -= PivotGridFieldSettings_EventFieldSettingChange;
            // After this, any tick that still fires finds no handler and does nothing.
            timer.Tick -= Timer_Tick;

        }


        private async void ViewBase_Loaded(object sender, RoutedEventArgs e)
        {

            // The view model is created here from the entity stored by the constructor, and it
            // becomes the DataContext for the window's bindings.
            _businessIntelligenceOLAPViewModel = new Palladium.ViewModels.BusinessIntelligenceTool.BusinessIntelligenceOLAPViewModel(_businessIntelligenceEntity);
            DataContext = _businessIntelligenceOLAPViewModel;
            // StoreLayoutMode.All controls what SaveLayoutToStream writes in GenerateLayoutCube
            // and what RestoreLayoutFromStream reads when a layout is opened.
            PivotSerializationOptions.SetStoreLayoutMode(pivotGrid, DevExpress.Xpf.PivotGrid.StoreLayoutMode.All);
            _businessIntelligenceOLAPViewModel.EventRbSaveOLAP += _businessIntelligenceOLAPViewModel_EventRbSaveOLAP;
            _businessIntelligenceOLAPViewModel.EventRbSaveAsOLAP += _businessIntelligenceOLAPViewModel_EventRbSaveAsOLAP;
            _businessIntelligenceOLAPViewModel.EventRbOpenOLAP += _businessIntelligenceOLAPViewModel_EventRbOpenOLAP;

            _businessIntelligenceOLAPViewModel.EventAddCutomField += _businessIntelligenceOLAPViewModel_EventAddCutomField;

            _businessIntelligenceOLAPViewModel.EventPrintPivotGrid += _businessIntelligenceOLAPViewModel_EventPrintPivotGrid;

            _businessIntelligenceOLAPViewModel.EventExportToExcel += _businessIntelligenceOLAPViewModel_EventExportToExcel;
            _businessIntelligenceOLAPViewModel.EventExportToPDF += _businessIntelligenceOLAPViewModel_EventExportToPDF;
            _businessIntelligenceOLAPViewModel.EventExportToWord += _businessIntelligenceOLAPViewModel_EventExportToWord;


            _businessIntelligenceOLAPViewModel.EventChartControlLoad += _businessIntelligenceOLAPViewModel_EventChartControlLoad;
           
            _businessIntelligenceOLAPViewModel.EventEmailToExcel += _businessIntelligenceOLAPViewModel_EventEmailToExcel;
            _businessIntelligenceOLAPViewModel.EventEmailToPDF += _businessIntelligenceOLAPViewModel_EventEmailToPDF;
            _businessIntelligenceOLAPViewModel.EventEmailToWord += _businessIntelligenceOLAPViewModel_EventEmailToWord;

            // This event belongs to the PivotGridFieldSettings class rather than to this view
            // model instance, and it is removed again in ViewBase_Closing.
            Palladium.ViewModels.BusinessIntelligenceTool.PivotGridFieldSettings.EventFieldSettingChange += PivotGridFieldSettings_EventFieldSettingChange;

            _businessIntelligenceOLAPViewModel.EventTimerTickLoad += _businessIntelligenceOLAPViewModel_EventTimerTickLoad;



            // StandardViewValueChanged runs half a second after load, once every handler above is
            // attached, so any events it raises reach this window.
            await Task.Delay(500);
            _businessIntelligenceOLAPViewModel.StandardViewValueChanged();
        }

        private void _businessIntelligenceOLAPViewModel_EventEmailToWord()
        {
            try
            {
                // Same file naming and export as the Word export, but the path goes to SendMail
                // together with the view name instead of being opened.
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".docx");
                if (!string.Empty.Equals(path))
                {
                    pivotGrid.ExportToDocx(path);
                    _businessIntelligenceOLAPViewModel.SendMail(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName, path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void _businessIntelligenceOLAPViewModel_EventEmailToPDF()
        {
            try
            {
                // PDF counterpart of the e-mail export, named like the other exports with a .pdf
                // extension.
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".pdf");
                if (!string.Empty.Equals(path))
                {
                    pivotGrid.ExportToPdf(path);
                    _businessIntelligenceOLAPViewModel.SendMail(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName, path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        private void _businessIntelligenceOLAPViewModel_EventEmailToExcel()
        {
            try
            {
                string path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), ReplaceUnwantedCharaters(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName) + "_" + string.Format("{0:yyyyMMddHHmmss}", DateTime.Now) + ".xlsx");
                if (!string.Empty.Equals(path))
                {
                    // Unlike the Excel export above, no export options are passed and no grid
                    // properties are changed here. Any properties set by an earlier Excel export
                    // still apply.
                    pivotGrid.ExportToXlsx(path);
                   _businessIntelligenceOLAPViewModel.SendMail(_businessIntelligenceOLAPViewModel.SelectedBI.ViewName,path);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        private void pivotGrid_CustomCellDisplayText(object sender, PivotCellDisplayTextEventArgs e)
        {
            // Cells with no display text or no value are shown as zero. For example, with
            // CellFormat N2 the text becomes 0.00, and with no format it becomes 0. Cells whose
            // DataField is null keep their text unchanged.
            if (string.IsNullOrEmpty(e.DisplayText) || e.Value == null || string.IsNullOrEmpty(e.Value.ToString()))
            {
                if (e.DataField == null)
                    return;
                if ((!string.IsNullOrWhiteSpace(e.DataField.CellFormat)))
                {
                    int zero = 0;
                    // An int zero is formatted with the field's own CellFormat, so empty cells are
                    // shown in the same style as filled ones.
                    e.DisplayText = zero.ToString(e.DataField.CellFormat);
                }
                else
                    e.DisplayText = "0";
            }
        }
    }
}
