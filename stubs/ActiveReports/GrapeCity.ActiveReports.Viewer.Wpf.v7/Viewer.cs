// Stand-in for the ActiveReports 7 WPF viewer (GrapeCity.ActiveReports.Viewer.Wpf.Viewer). WPF does not
// run here; the view models use it to hold a report's document, print it and pass on hyperlink clicks.
using System;
using System.Windows.Controls;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Viewer.Win;

namespace GrapeCity.ActiveReports.Viewer.Wpf
{
    public class Viewer : Control, IDisposable
    {
        public event HyperLinkEventHandler HyperLink;

        public Sidebar Sidebar { get; } = new Sidebar();
        public int CurrentPage { get; set; }
        public bool GalleyMode { get; set; }
        public bool HyperlinkUnderline { get; set; }
        public int PreviewPages { get; set; }
        public SectionDocument Document { get; private set; }

        /// <summary>Shows a report: runs it when it has no pages yet.</summary>
        public void LoadDocument(SectionReport report)
        {
            if (report.Document.Pages.Count == 0) report.Run(false);
            Document = report.Document;
            CurrentPage = Document.Pages.Count > 0 ? 1 : 0;
        }

        public void LoadDocument(SectionDocument document)
        {
            Document = document;
            CurrentPage = Document.Pages.Count > 0 ? 1 : 0;
        }

        public void Print(bool showPrintDialog) => Document?.Print(showPrintDialog, true, true);

        public void Dispose() => Document = null;
    }
}
