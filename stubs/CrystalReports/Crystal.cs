// Stand-in for Crystal Reports: report documents, typed report classes, cached-report factories, parameter
// values and the WinForms viewer. The .rpt layouts (files and the resources behind the typed reports) are
// not in this repository and there is no Crystal runtime to read them, so opening a report, as Load does
// and as a typed report does on first use, throws LoadSaveReportException ("Load report failed."), which
// the program's own Catch blocks show. Written from the callers in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using CrystalDecisions.Shared;

namespace CrystalDecisions.Shared
{
    public enum ExportFormatType { NoFormat = 0, CrystalReport = 1, RichText = 2, WordForWindows = 3, Excel = 4, PortableDocFormat = 5 }
    public enum OpenReportMethod { OpenReportByDefault = 0, OpenReportByTempCopy = 1 }

    public class CrystalReportsException : Exception
    {
        public CrystalReportsException(string message) : base(message) { }
        public CrystalReportsException(string message, Exception inner) : base(message, inner) { }
    }

    public class ExportOptions
    {
        public ExportFormatType ExportFormatType { get; set; }
    }

    public class RequestContext { }

    public interface IParameterField
    {
        string Name { get; }
        ParameterValues CurrentValues { get; set; }
    }

    public class ParameterValues : List<object>
    {
        public void AddValue(object value) => Add(value);
    }
}

namespace CrystalDecisions.CrystalReports.Engine
{
    public class EngineException : CrystalReportsException
    {
        public EngineException(string message) : base(message) { }
        public EngineException(string message, Exception inner) : base(message, inner) { }
    }

    public class LoadSaveReportException : EngineException
    {
        public LoadSaveReportException(string message) : base(message) { }
        public LoadSaveReportException(string message, Exception inner) : base(message, inner) { }
    }

    public class Section
    {
        public string Name { get; set; }
    }

    public class ParameterFieldDefinition : IParameterField
    {
        public string Name { get; internal set; }
        public ParameterValues CurrentValues { get; set; } = new ParameterValues();
    }

    public class ParameterFieldDefinitions : IEnumerable
    {
        private readonly List<ParameterFieldDefinition> _items = new List<ParameterFieldDefinition>();
        public int Count => _items.Count;
        public ParameterFieldDefinition this[int index] => _items[index];
        public ParameterFieldDefinition this[string name] => _items.Find(p => p.Name == name);
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class Sections : IEnumerable
    {
        private readonly List<Section> _items = new List<Section>();
        public int Count => _items.Count;
        public Section this[object index] => index is string n ? _items.Find(s => s.Name == n) : _items[Convert.ToInt32(index)];
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
    }

    public class DataDefinition
    {
        public ParameterFieldDefinitions ParameterFields { get; } = new ParameterFieldDefinitions();
    }

    public class PrintOptions
    {
        public string PrinterName { get; set; } = "";
    }

    /// <summary>A Crystal report. Everything that needs the report's layout opens it first, which fails here.</summary>
    public class ReportDocument : Component
    {
        private bool _loaded;
        private string _fileName;

        public string FileName => _fileName;
        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public ReportDefinition ReportDefinition { get { Open(); return new ReportDefinition(); } }
        public DataDefinition DataDefinition { get { Open(); return new DataDefinition(); } }
        public ParameterFieldDefinitions ParameterFields { get { Open(); return DataDefinition.ParameterFields; } }

        public void Load(string filename) => Load(filename, OpenReportMethod.OpenReportByDefault);

        public void Load(string filename, OpenReportMethod openMethod)
        {
            _fileName = filename;
            if (!File.Exists(filename))
                throw new LoadSaveReportException("Load report failed.", new FileNotFoundException("Could not find file '" + filename + "'.", filename));
            throw new LoadSaveReportException("Load report failed. " + filename + " cannot be read: the Crystal Reports runtime is not installed.");
        }

        /// <summary>Opens the layout on first use: a typed report's embedded .rpt resource.</summary>
        protected void Open()
        {
            if (_loaded) return;
            if (_fileName == null && this is ReportClass rc)
            {
                using (var s = GetType().Assembly.GetManifestResourceStream(rc.FullResourceName ?? ""))
                {
                    if (s == null) throw new LoadSaveReportException("Load report failed. The report resource " + rc.FullResourceName + " is not in " + GetType().Assembly.GetName().Name + ".");
                }
                throw new LoadSaveReportException("Load report failed. " + rc.ResourceName + " cannot be read: the Crystal Reports runtime is not installed.");
            }
            throw new LoadSaveReportException("Load report failed. No report has been loaded.");
        }

        public void SetDataSource(object dataSource) => Open();
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN) => Open();
        public void ExportToDisk(ExportFormatType formatType, string fileName) => Open();
        /// <summary>
        /// Close does nothing in this stub, while Crystal's ReportDocument.Close closes the report
        /// and releases what it holds.
        /// </summary>
        public void Close() { }
    }

    /// <summary>Base of the typed reports that the designer generated, which name their embedded .rpt resource.</summary>
    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual string FullResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
    }
}

namespace CrystalDecisions.ReportSource
{
    using CrystalDecisions.CrystalReports.Engine;

    public interface ICachedReport
    {
        bool IsCacheable { get; set; }
        bool ShareDBLogonInfo { get; set; }
        TimeSpan CacheTimeOut { get; set; }
        ReportDocument CreateReport();
        string GetCustomizedCacheKey(RequestContext request);
    }

    public static class CachedReportConstants
    {
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromHours(6);
    }
}

namespace CrystalDecisions.Windows.Forms
{
    public enum ToolPanelViewType { None = 0, GroupTree = 1, ParameterPanel = 2 }

    /// <summary>Shows a Crystal report; with no Crystal runtime it says so in place of the report.</summary>
    public class CrystalReportViewer : UserControl
    {
        private readonly Label _message = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter };
        private object _source;

        public CrystalReportViewer() { Controls.Add(_message); }

        public object ReportSource
        {
            get => _source;
            set
            {
                _source = value;
                _message.Text = value == null ? "" : "This report cannot be shown: the Crystal Reports runtime is not installed.";
            }
        }

        public ToolPanelViewType ToolPanelView { get; set; }
        public bool ShowLogo { get; set; } = true;
        public bool ShowGroupTreeButton { get; set; } = true;
        public bool ShowParameterPanelButton { get; set; } = true;
        public bool ShowRefreshButton { get; set; } = true;
        public bool ShowPrintButton { get; set; } = true;
        public bool EnableDrillDown { get; set; } = true;
        public int ActiveViewIndex { get; set; } = -1;

        /// <summary>Prints the report shown: opening its layout fails here as everywhere.</summary>
        public void PrintReport()
        {
            // In this stub a ReportSource that is not a ReportDocument, such as a report file
            // path, is not printed at all, although the Crystal viewer also takes a file path as
            // its source.
            if (_source is CrystalReports.Engine.ReportDocument rd) rd.PrintToPrinter(1, true, 0, 0);
        }
    }
}
