// Stand-in for GrapeCity ActiveReports 7: the section report base class (GrapeCity.ActiveReports.SectionReport).
// The report classes build their sections in InitializeComponent; Run() walks the data source and
// lays the sections out on pages (Engine/ReportRunner.cs). Written from the callers in this repository.
using System;
using System.ComponentModel;
using GrapeCity.ActiveReports.Data;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.SectionReportModel;

namespace GrapeCity.ActiveReports
{
    public class SectionReport : Component, ISupportInitialize
    {
        private SectionDocument _document;

        public SectionReport() { Sections = new SectionCollection(this); }

        public string Name { get; set; } = "";
        public SectionCollection Sections { get; }
        public FieldCollection Fields { get; } = new FieldCollection();
        public FieldCollection CalculatedFields { get; } = new FieldCollection();
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public PageSettings PageSettings { get; } = new PageSettings();
        public StyleSheet StyleSheet { get; } = new StyleSheet();
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public bool MasterReport { get; set; }
        public float PrintWidth { get; set; }
        public string ScriptLanguage { get; set; }

        /// <summary>The pages made by the last Run().</summary>
        public SectionDocument Document
        {
            get => _document ?? (_document = new SectionDocument { Name = Name });
            set => _document = value;
        }

        /// <summary>Raised first, before the data is opened.</summary>
        public event EventHandler ReportStart;
        public event EventHandler DataInitialize;
        public event FetchEventHandler FetchData;
        public event EventHandler NoData;
        public event EventHandler PageStart;
        public event EventHandler PageEnd;
        public event EventHandler ReportEnd;

        internal void OnReportStart() => ReportStart?.Invoke(this, EventArgs.Empty);
        internal void OnDataInitialize() => DataInitialize?.Invoke(this, EventArgs.Empty);
        internal bool HasFetchData => FetchData != null;
        internal void OnFetchData(FetchEventArgs e) => FetchData?.Invoke(this, e);
        internal void OnNoData() => NoData?.Invoke(this, EventArgs.Empty);
        internal void OnPageStart() => PageStart?.Invoke(this, EventArgs.Empty);
        internal void OnPageEnd() => PageEnd?.Invoke(this, EventArgs.Empty);
        internal void OnReportEnd() => ReportEnd?.Invoke(this, EventArgs.Empty);

        public void Run() => Run(false);

        /// <summary>Runs the report's own code over its data source and fills Document.Pages.</summary>
        public void Run(bool syncDocument)
        {
            new Engine.ReportRunner(this).Run();
        }

        public void Stop() => Stopped = true;
        internal bool Stopped;

        public void BeginInit() { }
        public void EndInit() { }
    }

    public delegate void FetchEventHandler(object sender, FetchEventArgs eArgs);

    public class FetchEventArgs : EventArgs
    {
        public bool EOF { get; set; }
    }
}
