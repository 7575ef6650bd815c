// Stand-in for GrapeCity ActiveReports 7: page (RDLX) reports (GrapeCity.ActiveReports.PageReport,
// Document.PageDocument, PageReportModel). The .rdlx layouts are not in this repository: a PageReport
// reads the file it is given and throws FileNotFoundException when it is not there; a loaded file keeps
// its XML (data sources, page header items) and saves it back, but this stand-in draws no page of it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Extensibility;
using GrapeCity.ActiveReports.PageReportModel;
using GrapeCity.ActiveReports.Expressions;

namespace GrapeCity.ActiveReports
{
    public class PageReport
    {
        private readonly XDocument _xml;

        /// <summary>An empty report: a layout with no data sources and no items.</summary>
        public PageReport()
        {
            _xml = new XDocument(new XElement("Report"));
            Report = new Report(_xml);
        }

        public PageReport(FileInfo file)
        {
            if (file == null) throw new ArgumentNullException(nameof(file));
            if (!file.Exists) throw new FileNotFoundException("Could not find file '" + file.FullName + "'.", file.FullName);
            using (var s = file.OpenRead()) _xml = XDocument.Load(s);
            Report = new Report(_xml);
        }

        public Report Report { get; }
        public ResourceLocator ResourceLocator { get; set; }
        /// <summary>
        /// Each read makes a new PageDocument, so Parameters and LocateDataSource handlers attached
        /// through one read are gone on the next. ActiveReports hands back the same document each
        /// time. This document also lays out no pages from the layout.
        /// </summary>
        public SectionDocument Document => new PageDocument(this);

        public void Save(XmlWriter writer)
        {
            // Only the data sources' connect strings are written back into the XML. Changes to the
            // page header, footer, body, their items or PageWidth never reach the saved layout,
            // whereas ActiveReports saves the whole report model.
            Report.WriteBack();
            _xml.Save(writer);
        }
    }

    public delegate void LocateDataSourceEventHandler(object sender, LocateDataSourceEventArgs args);

    public class LocateDataSourceEventArgs : EventArgs
    {
        public object Data { get; set; }
        public string DataSourceName { get; set; }
        public string DataSetName { get; set; }
    }

    /// <summary>Print(document, showPrintDialog, showPrintProgressDialog, usePrintingThread) as an extension.</summary>
    public static class PrintExtension
    {
        public static bool Print(this SectionDocument document) => document.Print(true, true, true);
        public static bool Print(this SectionDocument document, bool showPrintDialog) => document.Print(showPrintDialog, true, true);
        public static bool Print(this SectionDocument document, bool showPrintDialog, bool showPrintProgressDialog) => document.Print(showPrintDialog, showPrintProgressDialog, true);
        public static bool Print(this SectionDocument document, bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread) => document.Print(showPrintDialog, showPrintProgressDialog, usePrintingThread);
    }
}

namespace GrapeCity.ActiveReports.Document
{
    /// <summary>The document of a page report, with its parameters.</summary>
    public class PageDocument : SectionDocument
    {
        public PageDocument(PageReport report) { PageReport = report; }

        public PageReport PageReport { get; }
        public PageParameterCollection Parameters { get; } = new PageParameterCollection();
        public event LocateDataSourceEventHandler LocateDataSource;

        internal object Locate(string dataSet)
        {
            var e = new LocateDataSourceEventArgs { DataSetName = dataSet };
            LocateDataSource?.Invoke(this, e);
            return e.Data;
        }
    }

    public class PageParameter
    {
        public string Name { get; set; }
        public List<ParameterValue> Values { get; } = new List<ParameterValue>();
    }

    public class PageParameterCollection
    {
        private readonly List<PageParameter> _items = new List<PageParameter>();
        public int Count => _items.Count;
        public PageParameter this[int index] => _items[index];

        /// <summary>The parameter of that name, made on first use.</summary>
        public PageParameter this[string name]
        {
            get
            {
                var p = _items.Find(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
                if (p == null) { p = new PageParameter { Name = name }; _items.Add(p); }
                return p;
            }
        }

        public bool Contains(string name) => _items.Exists(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
    }
}

namespace GrapeCity.ActiveReports.Expressions.ExpressionObjectModel
{
    public class ParameterValue
    {
        public object Value { get; set; }
        public string Label { get; set; }
    }
}

namespace GrapeCity.ActiveReports.Expressions
{
    /// <summary>An expression text as the layout stores it ("=Fields!Name.Value").</summary>
    public class ExpressionInfo
    {
        public ExpressionInfo(string expression) { Expression = expression; }
        public string Expression { get; }
        public static ExpressionInfo FromString(string s) => new ExpressionInfo(s);
        public override string ToString() => Expression;
        public static implicit operator ExpressionInfo(string s) => new ExpressionInfo(s);
        public static implicit operator ExpressionInfo(bool b) => new ExpressionInfo(b ? "true" : "false");
        public static implicit operator string(ExpressionInfo e) => e?.Expression;
    }
}

namespace GrapeCity.ActiveReports.Extensibility
{
    public class ResourceInfo
    {
        public ResourceInfo(string name) { Name = name; }
        public string Name { get; }
    }

    public class Resource
    {
        public Resource(Stream value, Uri parentUri) { Value = value; ParentUri = parentUri; }
        public Stream Value { get; }
        public Uri ParentUri { get; }
    }

    /// <summary>Finds the sub-reports and pictures that a page report names.</summary>
    public abstract class ResourceLocator
    {
        public abstract Resource GetResource(ResourceInfo resourceInfo);
    }
}

namespace GrapeCity.ActiveReports.PageReportModel
{
    using GrapeCity.ActiveReports.Expressions;

    /// <summary>The parts of an RDLX layout that the program changes: data sources, sections and their items.
    /// Data sources are read from the file; items are made on first use by name.</summary>
    public class Report
    {
        internal Report(XDocument xml)
        {
            // Only the data sources come from the layout. PageHeader, PageFooter, Body, Components
            // and PageWidth below start empty or null whatever the file holds, unlike
            // ActiveReports, which loads them from the RDLX.
            DataSources = xml.Root.Descendants().Where(e => e.Name.LocalName == "DataSource").Select(e => new DataSource(e)).ToList();
        }

        public List<DataSource> DataSources { get; }
        public PageSection PageHeader { get; } = new PageSection();
        public PageSection PageFooter { get; } = new PageSection();
        public ReportComponentContainer Body { get; } = new ReportComponentContainer();
        public List<ReportComponentContainer> Components { get; } = new List<ReportComponentContainer>();
        public string PageWidth { get; set; }

        internal void WriteBack() { foreach (var d in DataSources) d.WriteBack(); }
    }

    public class DataSource
    {
        private readonly XElement _e;
        internal DataSource(XElement e)
        {
            _e = e;
            Name = (string)e.Attribute("Name");
            var cs = e.Descendants().FirstOrDefault(x => x.Name.LocalName == "ConnectString");
            ConnectionProperties = new ConnectionProperties { ConnectString = cs?.Value };
        }
        public string Name { get; }
        public ConnectionProperties ConnectionProperties { get; }

        internal void WriteBack()
        {
            var cs = _e.Descendants().FirstOrDefault(x => x.Name.LocalName == "ConnectString");
            if (cs != null && ConnectionProperties.ConnectString != null) cs.Value = ConnectionProperties.ConnectString;
        }
    }

    public class ConnectionProperties
    {
        public string ConnectString { get; set; }
    }

    public class ReportItem
    {
        public string Name { get; set; }
        public ItemVisibility Visibility { get; } = new ItemVisibility();
    }

    public class ReportItemCollection
    {
        private readonly List<ReportItem> _items = new List<ReportItem>();
        public int Count => _items.Count;
        public ReportItem this[int index] => _items[index];

        /// <summary>The item of that name, made on first use.</summary>
        public ReportItem this[string name]
        {
            get
            {
                // A name the layout does not hold still yields an item, made and kept here. Each
                // item is a plain ReportItem, so casting one to TextBox or Matrix throws, unlike
                // ActiveReports, where items keep their type from the layout.
                var item = _items.Find(x => x.Name == name);
                if (item == null) { item = new ReportItem { Name = name }; _items.Add(item); }
                return item;
            }
        }
    }

    public class ReportComponentContainer : ReportItem
    {
        public ReportItemCollection ReportItems { get; } = new ReportItemCollection();
    }

    public class PageSection : ReportComponentContainer
    {
        public bool PrintOnFirstPage { get; set; } = true;
        public bool PrintOnLastPage { get; set; } = true;
    }

    public class Container : ReportComponentContainer { }

    public class Grouping
    {
        public ReportItemCollection ReportItems { get; } = new ReportItemCollection();
    }

    public class CustomData
    {
        public List<Grouping> DataRowGroupings { get; } = new List<Grouping>();
    }

    public class CustomReportItem : ReportComponentContainer
    {
        public CustomData CustomData { get; } = new CustomData();
    }

    public class MatrixColumn
    {
        public string Width { get; set; }
    }

    public class Matrix : ReportItem
    {
        public List<MatrixColumn> MatrixColumns { get; } = new List<MatrixColumn>();
    }

    public class ItemStyle
    {
        public string WrapMode { get; set; }
    }

    public class TextBox : ReportItem
    {
        public bool CanGrow { get; set; }
        public ExpressionInfo Value { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();
    }

    public class ItemVisibility
    {
        public ExpressionInfo Hidden { get; set; }
    }
}
