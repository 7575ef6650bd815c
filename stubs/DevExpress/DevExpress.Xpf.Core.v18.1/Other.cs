// Stand-in for the remaining DevExpress.Xpf.* namespaces of DevExpress.Xpf.Core.v18.1 (WPF, compile
// only): charts, docking, ribbon, rich edit, scheduler, pivot grid, printing and office items as the
// views declare and call them.
using System;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

namespace DevExpress.Xpf.Charts
{
    /// <summary>
    /// Gives the views' chart, docking, ribbon, rich edit, scheduler, pivot grid and printing types
    /// as plain settable properties and collections. None of the events declared here is ever
    /// raised. The animation, designer, editor, print, preview, export and layout-stream methods
    /// have empty bodies, so no window opens and no file, printout or saved layout results, where
    /// the library's methods produce each of these. The few methods with bodies store what they are
    /// given, and the rich edit document splices RTF text into its control's RtfText.
    /// </summary>
    public enum ScaleType { Auto, Qualitative, Numerical, DateTime }

    public class ChartControl : Control, DevExpress.Xpf.Printing.IPrintableControl
    {
        public object DataSource { get; set; }
        public Diagram Diagram { get; set; }
        public Legend Legend { get; set; }
        public bool AnimationMode { get; set; }
        public bool EnableAnimation { get; set; }
        public bool ToolTipEnabled { get; set; }
        public ToolTipOptions ToolTipOptions { get; set; }
        /// <summary>
        /// Plays nothing here, while the library's Animate runs the chart's animation.
        /// </summary>
        public void Animate() { }
    }

    public enum VerticalPosition { Top, TopOutside, Center, Bottom, BottomOutside }
    public enum HorizontalPosition { Left, LeftOutside, Center, Right, RightOutside }
    public enum NumericFormat { General, Scientific, Fixed, Currency, Percent, Number }
    public enum PieLabelPosition { Inside, Outside, TwoColumns }
    public enum LabelRenderMode { Rectangle, RectangleConnectedToCenter, CustomShape }

    public class Legend : Control
    {
        public VerticalPosition VerticalPosition { get; set; }
        public HorizontalPosition HorizontalPosition { get; set; }
    }

    public class NumericOptions
    {
        public NumericFormat Format { get; set; }
        public int Precision { get; set; } = 2;
    }

    public class PointOptions
    {
        public NumericOptions ValueNumericOptions { get; set; } = new NumericOptions();
        public string Pattern { get; set; }
    }

    public class PercentOptions
    {
        public bool ValueAsPercent { get; set; } = true;
        public int PercentageAccuracy { get; set; } = 2;
    }

    public class ToolTipOptions
    {
        public bool ShowForPoints { get; set; } = true;
        public bool ShowForSeries { get; set; }
    }

    public class GlassPie2DModel { }

    public static class PieSeries
    {
        /// <summary>
        /// Both setters ignore their arguments, so percent options and pie label positions are
        /// never stored here, while the library's attached setters set the value on the given
        /// object.
        /// </summary>
        public static void SetPercentOptions(PointOptions options, PercentOptions percentOptions) { }
        public static void SetLabelPosition(SeriesLabel label, PieLabelPosition position) { }
    }

    public class AxisLabel : Control
    {
        public string TextPattern { get; set; }
    }

    [ContentProperty("Series")]
    public class Diagram : Control
    {
        public Series SeriesTemplate { get; set; }
        public string SeriesDataMember { get; set; }
        public ObservableCollection<Series> Series { get; } = new ObservableCollection<Series>();
    }

    public class SimpleDiagram2D : Diagram { }
    public class XYDiagram2D : Diagram
    {
        public AxisX2D AxisX { get; set; }
        public AxisY2D AxisY { get; set; }
        public bool EnableAxisXNavigation { get; set; }
    }

    public class Series : Control
    {
        public object DataSource { get; set; }
        public string ArgumentDataMember { get; set; }
        public string ValueDataMember { get; set; }
        public ScaleType ArgumentScaleType { get; set; }
        public ObservableCollection<SeriesPoint> Points { get; } = new ObservableCollection<SeriesPoint>();
        public string DisplayName { get; set; }
        public SeriesLabel Label { get; set; }
        public bool LabelsVisibility { get; set; }
        public bool? ToolTipEnabled { get; set; }
        public PointOptions PointOptions { get; set; }
        public string CrosshairLabelPattern { get; set; }
        public bool ShowInLegend { get; set; } = true;
        public ScaleType ValueScaleType { get; set; }
        public SeriesAnimationBase SeriesAnimation { get; set; }
        public SeriesPointAnimationBase PointAnimation { get; set; }
        public void SetSeriesAnimation(SeriesAnimationBase animation) => SeriesAnimation = animation;
        public void SetPointAnimation(SeriesPointAnimationBase animation) => PointAnimation = animation;
    }

    public class SeriesAnimationBase { }
    public class SeriesPointAnimationBase { }
    public class Area2DGrowUpAnimation : SeriesAnimationBase { }
    public class Bar2DSlideFromRightAnimation : SeriesPointAnimationBase { }
    public class Pie2DFanAnimation : SeriesAnimationBase { }
    public class Pie2DFanZoomInAnimation : SeriesAnimationBase { }
    public class Pie2DGrowUpAnimation : SeriesPointAnimationBase { }
    public enum Bar2DLabelPosition { Outside, Center }
    public enum ResolveOverlappingMode { None, Default, HideOverlapped, JustifyAroundPoint, JustifyAllAroundPoint }

    public class SeriesPoint : DependencyObject
    {
        public SeriesPoint() { }
        public SeriesPoint(object argument, double value) { Argument = argument; Value = value; }
        public object Argument { get; set; }
        public double Value { get; set; }
    }

    public class PieSeries2D : Series
    {
        public PointOptions LegendPointOptions { get; set; }
        public string ToolTipPointPattern { get; set; }
        public GlassPie2DModel Model { get; set; }
        public double HoleRadiusPercent { get; set; }
    }
    public class LineSeries2D : Series { }
    public class BarSeries2D : Series
    {
        /// <summary>
        /// Ignores its arguments and stores no label position, unlike the library's attached
        /// setter.
        /// </summary>
        public static void SetLabelPosition(SeriesLabel label, Bar2DLabelPosition position) { }
    }
    public class BarSideBySideSeries2D : BarSeries2D { }
    public class BarSideBySideStackedSeries2D : BarSeries2D
    {
        public object StackedGroup { get; set; }
    }
    public class BarSideBySideFullStackedSeries2D : BarSeries2D { }
    public class BarStackedSeries2D : BarSeries2D { }
    public class BarFullStackedSeries2D : BarSeries2D { }
    public class AreaSeries2D : Series
    {
        public double Transparency { get; set; }
    }
    public class AreaStackedSeries2D : AreaSeries2D { }
    public class AreaFullStackedSeries2D : AreaSeries2D { }
    public class AreaStepSeries2D : AreaSeries2D { }
    public class AreaStepStackedSeries2D : AreaSeries2D { }
    public class AreaStepFullStackedSeries2D : AreaSeries2D { }
    public class SplineAreaSeries2D : AreaSeries2D { }
    public class SplineAreaStackedSeries2D : AreaSeries2D { }
    public class SplineAreaFullStackedSeries2D : AreaSeries2D { }
    public class SplineSeries2D : Series { }
    public class LineScatterSeries2D : Series { }
    public class LineStackedSeries2D : Series { }
    public class LineFullStackedSeries2D : Series { }
    public class LineStepSeries2D : Series { }
    public class PointSeries2D : Series { }
    public class NestedDonutSeries2D : PieSeries2D { }
    public class SeriesLabel : Control
    {
        public bool Visible { get; set; }
        public string TextPattern { get; set; }
        public ResolveOverlappingMode ResolveOverlappingMode { get; set; }
        public LabelRenderMode RenderMode { get; set; }
        public int Indent { get; set; }
    }
    public class Axis2D : Control
    {
        public NumericOptions NumericOptions { get; set; }
        public AxisLabel Label { get; set; }
    }
    public class AxisX2D : Axis2D { }
    public class AxisY2D : Axis2D { }
}

namespace DevExpress.Xpf.Docking
{
    public class BaseLayoutItem : ContentControl
    {
        public object Caption { get; set; }
    }

    [ContentProperty("Items")]
    public class LayoutGroup : BaseLayoutItem
    {
        public ObservableCollection<BaseLayoutItem> Items { get; } = new ObservableCollection<BaseLayoutItem>();
        public Orientation Orientation { get; set; }
    }

    public class DocumentGroup : LayoutGroup { }
    public class LayoutPanel : BaseLayoutItem { }
    public class DocumentPanel : LayoutPanel
    {
        public bool IsSelectedItem { get; set; }
    }

    [ContentProperty("LayoutRoot")]
    public class DockLayoutManager : Control
    {
        public LayoutGroup LayoutRoot { get; set; }
    }
}

namespace DevExpress.Xpf.Ribbon
{
    [ContentProperty("Categories")]
    public class RibbonControl : Control
    {
        public ObservableCollection<RibbonPageCategoryBase> Categories { get; } = new ObservableCollection<RibbonPageCategoryBase>();
        public bool ShowApplicationButton { get; set; } = true;
    }

    [ContentProperty("Pages")]
    public class RibbonPageCategoryBase : FrameworkContentElement
    {
        public ObservableCollection<RibbonPage> Pages { get; } = new ObservableCollection<RibbonPage>();
    }

    public class RibbonDefaultPageCategory : RibbonPageCategoryBase { }

    [ContentProperty("Groups")]
    public class RibbonPage : FrameworkContentElement
    {
        public object Caption { get; set; }
        public ObservableCollection<RibbonPageGroup> Groups { get; } = new ObservableCollection<RibbonPageGroup>();
    }

    [ContentProperty("Items")]
    public class RibbonPageGroup : FrameworkContentElement
    {
        public string Caption { get; set; }
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> ItemLinks { get; } = new ObservableCollection<object>();
    }
}

namespace DevExpress.Xpf.RichEdit
{
    public class RichEditControl : Control
    {
        public bool ReadOnly { get; set; }
        public string Text { get; set; }
        public string HtmlText { get; set; }
        public string RtfText { get; set; }
        public RichEditDocument Document { get; }

        public RichEditControl() { Document = new RichEditDocument(this); }
    }

    /// <summary>The control's document: the caret and the RTF inserted at a position.</summary>
    public class RichEditDocument
    {
        readonly RichEditControl owner;
        internal RichEditDocument(RichEditControl owner) { this.owner = owner; }

        public DocumentPosition CaretPosition { get; set; } = new DocumentPosition(0);

        /// <summary>Inserts RTF content at the position; into an empty document it becomes the content.</summary>
        public void InsertRtfText(DocumentPosition position, string rtfText)
        {
            // Splices the RTF string into the control's RtfText markup at a character offset
            // clamped to its end, so offset 50 into a 10-character RtfText inserts at 10 and the
            // result is two RTF strings joined as text; the library parses the RTF and inserts its
            // formatted content at that document position.
            string text = owner.RtfText ?? "";
            int at = Math.Min(position.ToInt(), text.Length);
            owner.RtfText = text.Length == 0 ? rtfText : text.Insert(at, rtfText ?? "");
        }
    }

    public class DocumentPosition
    {
        readonly int offset;
        public DocumentPosition(int offset) { this.offset = offset; }
        public int ToInt() => offset;
    }
}

namespace DevExpress.Xpf.Scheduler
{
    [ContentProperty("Storage")]
    public class SchedulerControl : Control
    {
        public SchedulerStorage Storage { get; set; }
        public event DevExpress.Xpf.Scheduler.UI.EditAppointmentFormEventHandler EditAppointmentFormShowing;
        public event DevExpress.Xpf.Scheduler.UI.SchedulerMenuEventHandler PopupMenuShowing;
    }

    public class SchedulerStorage : DependencyObject { }
}

namespace DevExpress.Xpf.Scheduler.UI
{
    public class EditAppointmentFormEventArgs : EventArgs
    {
        public bool Cancel { get; set; }
        public object Appointment { get; set; }
    }
    public delegate void EditAppointmentFormEventHandler(object sender, EditAppointmentFormEventArgs e);

    public class SchedulerMenuEventArgs : EventArgs
    {
        public DevExpress.Xpf.Bars.PopupMenu Menu { get; set; } = new DevExpress.Xpf.Bars.PopupMenu();
    }
    public delegate void SchedulerMenuEventHandler(object sender, SchedulerMenuEventArgs e);
}

namespace DevExpress.Xpf.Scheduling
{
    public class SchedulerControl : Control
    {
        public DevExpress.Mvvm.DateTimeRange SelectedInterval { get; set; }
        public System.Collections.Generic.IList<AppointmentItem> SelectedAppointments { get; } = new ObservableCollection<AppointmentItem>();
        public int ActiveViewIndex { get; set; }
        public event AppointmentWindowShowingEventHandler AppointmentWindowShowing;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
    }

    /// <summary>An appointment the scheduler shows; Id is the key of the record it came from.</summary>
    public class AppointmentItem
    {
        public object Id { get; set; }
    }

    public class AppointmentWindowShowingEventArgs : RoutedEventArgs
    {
        public bool Cancel { get; set; }
        public Window Window { get; set; }
        public object Appointment { get; set; }
    }
    public delegate void AppointmentWindowShowingEventHandler(object sender, AppointmentWindowShowingEventArgs e);

    public class PopupMenuShowingEventArgs : RoutedEventArgs
    {
        public object Menu { get; set; }
        public bool Cancel { get; set; }
        public System.Collections.Generic.IList<object> Customizations { get; } = new ObservableCollection<object>();
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
}

namespace DevExpress.Xpf.PivotGrid
{
    public enum FieldArea { RowArea, ColumnArea, FilterArea, DataArea }
    public enum FieldUnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
    public enum StoreLayoutMode { All, AllOptions, Layout, Visual }

    public enum FieldSummaryType { Count, Sum, Min, Max, Average, StdDev, StdDevp, Var, Varp, Custom }
    public enum FieldSummaryDisplayType { Default, AbsoluteVariation, PercentVariation, PercentOfColumn, PercentOfRow, PercentOfColumnGrandTotal, PercentOfRowGrandTotal, PercentOfGrandTotal, RankInColumnSmallestToLargest, RankInColumnLargestToSmallest, RankInRowSmallestToLargest, RankInRowLargestToSmallest, Index }
    public enum FieldGroupInterval { Default, Date, DateDay, DateDayOfWeek, DateDayOfYear, DateWeekOfMonth, DateWeekOfYear, DateMonth, DateQuarter, DateYear, YearAge, MonthAge, WeekAge, DayAge, Alphabetical, Numeric, Hour, Custom, DateMonthYear, DateQuarterYear, DateHour, DateHourMinute, DateHourMinuteSecond, Minute, Second }

    public class PivotGridField : FrameworkContentElement
    {
        public FieldSummaryType SummaryType { get; set; }
        public FieldSummaryDisplayType SummaryDisplayType { get; set; }
        public FieldGroupInterval GroupInterval { get; set; }
        public bool ShowInPrefilter { get; set; } = true;
        public bool ShowInExpressionEditor { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
        public PivotGridField() { }
        public PivotGridField(string fieldName, FieldArea area) { FieldName = fieldName; Area = area; }
        public string FieldName { get; set; }
        public string Name { get; set; }
        public string Caption { get; set; }
        public FieldArea Area { get; set; }
        public int AreaIndex { get; set; }
        public bool Visible { get; set; } = true;
        public FieldUnboundColumnType UnboundType { get; set; }
        public string UnboundExpression { get; set; }
        public string UnboundFieldName { get; set; }
        public string CellFormat { get; set; }
        public double Width { get; set; }
        public bool ShowSummaryTypeName { get; set; }
        public DataTemplate ValueTemplate { get; set; }
        public string DisplayText => Caption ?? FieldName;
    }

    public class CellInfo
    {
        public PivotGridField DataField { get; set; }
        public PivotGridField ColumnField { get; set; }
        public PivotGridField RowField { get; set; }
        public object Value { get; set; }
    }

    public class PivotFieldAreaChangingEventArgs : RoutedEventArgs
    {
        public PivotGridField Field { get; set; }
        public FieldArea NewArea { get; set; }
        public int NewAreaIndex { get; set; }
        public bool Allow { get; set; } = true;
    }
    public delegate void PivotFieldAreaChangingEventHandler(object sender, PivotFieldAreaChangingEventArgs e);

    public class PivotGridFieldInfo
    {
        public PivotGridField Field { get; set; }
    }

    public class PopupMenuShowingEventArgs : RoutedEventArgs
    {
        public PivotGridFieldInfo FieldInfo { get; set; }
        public PivotGridFieldInfo GetFieldInfo() => FieldInfo;
        public System.Collections.Generic.IList<object> Customizations { get; } = new ObservableCollection<object>();
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public class FieldValueElementData
    {
        public PivotGridField Field { get; set; }
        public object Value { get; set; }
    }

    public class PivotFieldEventArgs : RoutedEventArgs
    {
        public PivotGridField Field { get; set; }
    }
    public delegate void PivotFieldEventHandler(object sender, PivotFieldEventArgs e);

    public class PivotSummaryValue
    {
        public object Summary { get; set; }
    }

    public class PivotCustomSummaryEventArgs : EventArgs
    {
        public PivotGridField DataField { get; set; }
        public PivotGridField Field => DataField;
        public PivotSummaryValue SummaryValue { get; } = new PivotSummaryValue();
        public object CustomValue { get; set; }
    }
    public delegate void PivotCustomSummaryEventHandler(object sender, PivotCustomSummaryEventArgs e);

    public class PivotUnboundExpressionEditorEventArgs : RoutedEventArgs
    {
        public Window Editor { get; set; }
    }
    public delegate void PivotUnboundExpressionEditorEventHandler(object sender, PivotUnboundExpressionEditorEventArgs e);

    public class PivotCellDisplayTextEventArgs : EventArgs
    {
        public PivotGridField DataField { get; set; }
        public object Value { get; set; }
        public string DisplayText { get; set; }
    }
    public delegate void PivotCellDisplayTextEventHandler(object sender, PivotCellDisplayTextEventArgs e);

    public class PivotGridControl : Control
    {
        public ObservableCollection<PivotGridField> Fields { get; } = new ObservableCollection<PivotGridField>();
        public CellInfo SelectedCellInfo { get; set; }
        public string OlapConnectionString { get; set; }
        public event PivotFieldAreaChangingEventHandler FieldAreaChanging;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public bool PrintColumnHeaders { get; set; }
        public bool PrintDataHeaders { get; set; }
        public bool MergeRowFieldValues { get; set; }
        public bool MergeColumnFieldValues { get; set; }
        /// <summary>
        /// This method, the previews, the exports and the layout-stream pair below all have empty
        /// bodies, so no editor or preview opens, no file is written and no layout is saved or
        /// restored, where the library's pivot grid does each of these.
        /// </summary>
        public void ShowUnboundExpressionEditor(PivotGridField field) { }
        public void ShowPrintPreview(Window owner) { }
        public void ShowPrintPreview(FrameworkElement owner, string documentName, string title) { }
        public void ExportToXlsx(string path) { }
        public void ExportToXlsx(string path, DevExpress.XtraPrinting.XlsxExportOptions options) { }
        public void ExportToPdf(string path) { }
        public void ExportToDocx(string path) { }
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        public void SaveLayoutToStream(System.IO.Stream stream, StoreLayoutMode mode) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream, StoreLayoutMode mode) { }
        public event PivotCellDisplayTextEventHandler CustomCellDisplayText;
        public event PivotCustomSummaryEventHandler CustomSummary;
        public event PivotFieldEventHandler FieldUnboundExpressionChanged;
        public event PivotUnboundExpressionEditorEventHandler UnboundExpressionEditorCreated;
        public ObservableCollection<object> FieldValueMenuCustomizations { get; } = new ObservableCollection<object>();
    }

    public class PivotExcelFieldListControl : Control
    {
        public PivotGridControl Owner { get; set; }
    }
}

namespace DevExpress.Xpf.Printing
{
    /// <summary>A control that can be printed or exported through a link.</summary>
    public interface IPrintableControl { }


    public class LinkBase
    {
        public DevExpress.XtraPrinting.PrintingSystemBase PrintingSystem { get; } = new DevExpress.XtraPrinting.PrintingSystemBase();
        public System.Drawing.Printing.PaperKind PaperKind { get; set; }
        public System.Drawing.Size CustomPaperSize { get; set; }
        public object PageHeaderData { get; set; }
        public string DocumentName { get; set; }
        public bool Landscape { get; set; }
        /// <summary>
        /// CreateDocument, the exports, the previews and Print all have empty bodies here, so no
        /// document is built, no file is written and nothing is printed, unlike the library's
        /// links.
        /// </summary>
        public void CreateDocument() { }
        public void CreateDocument(bool buildForInstantPreview) { }
        public void ExportToXlsx(string path) { }
        public void ExportToXlsx(string path, DevExpress.XtraPrinting.XlsxExportOptions options) { }
        public void ExportToXls(string path) { }
        public void ExportToXls(string path, DevExpress.XtraPrinting.XlsExportOptions options) { }
        public void ExportToPdf(string path) { }
        public void ShowPrintPreview(Window owner) { }
        public void ShowPrintPreviewDialog(Window owner) { }
        public void Print() { }
    }

    public class TemplatedLink : LinkBase { }

    public class PrintableControlLink : TemplatedLink
    {
        public PrintableControlLink(IPrintableControl printableControl) { PrintableControl = printableControl; }
        public IPrintableControl PrintableControl { get; }
    }

    public class PageBreakInfo
    {
        public PageBreakInfo(TemplatedLink link) { Link = link; }
        public TemplatedLink Link { get; }
        public bool PageBreakAfter { get; set; }
    }

    public class CompositeLink : LinkBase
    {
        public CompositeLink() { }
        public CompositeLink(System.Collections.Generic.IEnumerable<TemplatedLink> links) { Links.AddRange(links); }
        public System.Collections.Generic.List<TemplatedLink> Links { get; } = new System.Collections.Generic.List<TemplatedLink>();
        public System.Collections.Generic.List<PageBreakInfo> PageBreaks { get; } = new System.Collections.Generic.List<PageBreakInfo>();
    }
}

namespace DevExpress.Xpf.Office.UI
{
    public class BarSplitButtonColorEditItem : DevExpress.Xpf.Bars.BarSplitButtonItem { }
}

namespace DevExpress.Xpf.Docking.Themes { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Docking.VisualElements { internal static class NamespaceAnchor { } }
namespace DevExpress.Xpf.Accordion.Themes { internal static class NamespaceAnchor { } }

namespace DevExpress.Charts.Designer
{
    /// <summary>The chart designer window for a chart; the stand-in has no designer to show.</summary>
    public class ChartDesigner
    {
        public ChartDesigner(DevExpress.Xpf.Charts.ChartControl chart) { Chart = chart; }
        public DevExpress.Xpf.Charts.ChartControl Chart { get; }
        public void Show(System.Windows.Window owner) { }
    }
}

namespace DevExpress.Xpf.Spreadsheet
{
    /// <summary>Shows a workbook; the stand-in loads it (through DevExpress.Spreadsheet) and draws nothing.</summary>
    public class SpreadsheetControl : Control
    {
        public DevExpress.Spreadsheet.IWorkbook Document { get; } = new DevExpress.Spreadsheet.Workbook();
        public bool LoadDocument(string fileName) => Document.LoadDocument(fileName);
    }
}
