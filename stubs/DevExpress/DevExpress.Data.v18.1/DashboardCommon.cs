// Stand-in for DevExpress.DashboardCommon (DevExpress.Dashboard.v18.1.Core): a dashboard with its
// items, parameters, SQL data sources and palette. A dashboard keeps the XML it was loaded from and
// writes it back with its current title and parameters.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace DevExpress.DashboardCommon
{
    public interface IDashboardDataSource
    {
        string Name { get; set; }
        string ComponentName { get; set; }
    }

    public class DashboardSqlDataSource : DevExpress.DataAccess.Sql.SqlDataSource, IDashboardDataSource
    {
        public DashboardSqlDataSource() { }
        public DashboardSqlDataSource(string name, DevExpress.DataAccess.ConnectionParameters.DataConnectionParametersBase connectionParameters)
            : base(connectionParameters) { Name = name; }
        public string ComponentName { get; set; }
    }

    public class DashboardParameter
    {
        public DashboardParameter() { }
        public DashboardParameter(string name, Type type, object value) { Name = name; Type = type; Value = value; }
        public string Name { get; set; }
        public string Description { get; set; }
        public Type Type { get; set; } = typeof(string);
        public object Value { get; set; }
        public bool Visible { get; set; } = true;
        public bool AllowMultiselect { get; set; }
    }

    public class DashboardItem
    {
        public string ComponentName { get; set; }
        public string Name { get; set; }
        public string DataMember { get; set; }
    }

    public class CustomPaletteEventArgs : EventArgs
    {
        public DashboardPalette Palette { get; set; }
    }
    public delegate void CustomPaletteEventHandler(object sender, CustomPaletteEventArgs e);

    public class DashboardConfigureDataConnectionEventArgs : EventArgs
    {
        public DashboardConfigureDataConnectionEventArgs(string connectionName, string dataSourceName, DevExpress.DataAccess.ConnectionParameters.DataConnectionParametersBase connectionParameters)
        { ConnectionName = connectionName; DataSourceName = dataSourceName; ConnectionParameters = connectionParameters; }
        public string ConnectionName { get; }
        public string DataSourceName { get; }
        public DevExpress.DataAccess.ConnectionParameters.DataConnectionParametersBase ConnectionParameters { get; set; }
    }
    public delegate void DashboardConfigureDataConnectionEventHandler(object sender, DashboardConfigureDataConnectionEventArgs e);

    public class NamedCollection<T> : Collection<T>
    {
        readonly Func<T, string> nameOf;
        internal NamedCollection(Func<T, string> nameOf) { this.nameOf = nameOf; }
        public T this[string name] => this.FirstOrDefault(i => nameOf(i) == name);
    }

    public class DashboardPalette
    {
        public DashboardPalette(Color[] colors) { Colors = colors ?? new Color[0]; }
        public Color[] Colors { get; }
    }

    public class Dashboard : IDisposable
    {
        XDocument xml;

        public NamedCollection<DashboardItem> Items { get; } = new NamedCollection<DashboardItem>(i => i.ComponentName);
        public NamedCollection<DashboardParameter> Parameters { get; } = new NamedCollection<DashboardParameter>(p => p.Name);
        public NamedCollection<IDashboardDataSource> DataSources { get; } = new NamedCollection<IDashboardDataSource>(d => d.ComponentName ?? d.Name);
        public string CurrencyCultureName { get; set; }
        public string Title { get; set; }

        public void LoadFromXml(string path) { using (var s = File.OpenRead(path)) LoadFromXml(s); }

        /// <summary>Reads the title, items and parameters of a saved dashboard.</summary>
        public void LoadFromXml(Stream stream)
        {
            xml = XDocument.Load(stream);
            var root = xml.Root;
            Title = (string)root.Element("Title")?.Attribute("Text");
            CurrencyCultureName = (string)root.Attribute("CurrencyCulture");
            Parameters.Clear();
            // In this stub each parameter's Value stays a string and its Type stays string,
            // because no type is read from the XML.
            foreach (var p in root.Element("Parameters")?.Elements("Parameter") ?? Enumerable.Empty<XElement>())
                Parameters.Add(new DashboardParameter { Name = (string)p.Attribute("Name"), Description = (string)p.Attribute("Description"), Value = (string)p.Attribute("Value"), Visible = (bool?)p.Attribute("Visible") ?? true });
            Items.Clear();
            foreach (var i in root.Element("Items")?.Elements() ?? Enumerable.Empty<XElement>())
                Items.Add(new DashboardItem { ComponentName = (string)i.Attribute("ComponentName"), Name = (string)i.Attribute("Name"), DataMember = (string)i.Attribute("DataMember") });
        }

        public void SaveToXml(string path) { using (var s = File.Create(path)) SaveToXml(s); }

        /// <summary>Writes the loaded definition back with the current title and parameters.</summary>
        public void SaveToXml(Stream stream)
        {
            var doc = xml == null ? new XDocument(new XElement("Dashboard")) : new XDocument(xml);
            var root = doc.Root;
            root.Element("Title")?.Remove();
            if (Title != null) root.AddFirst(new XElement("Title", new XAttribute("Text", Title)));
            root.SetAttributeValue("CurrencyCulture", CurrencyCultureName);
            root.Element("Parameters")?.Remove();
            if (Parameters.Count > 0)
                root.Add(new XElement("Parameters", Parameters.Select(p => new XElement("Parameter",
                    new XAttribute("Name", p.Name ?? string.Empty),
                    p.Description == null ? null : new XAttribute("Description", p.Description),
                    p.Value == null ? null : new XAttribute("Value", p.Value),
                    new XAttribute("Visible", p.Visible)))));
            doc.Save(stream);
        }

        public void Dispose() { }
    }
}
