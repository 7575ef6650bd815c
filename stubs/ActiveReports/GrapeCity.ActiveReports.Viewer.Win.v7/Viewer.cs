// Stand-in for the ActiveReports 7 WinForms viewer (GrapeCity.ActiveReports.Viewer.Win.Viewer, assembly
// GrapeCity.ActiveReports.Viewer.Win.v7): a page-by-page view of a report's document with a small tool
// strip (previous/next page, zoom) and the HyperLink event for clicks on linked text.
using System;
using System.Drawing;
using System.Windows.Forms;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;

namespace GrapeCity.ActiveReports.Viewer.Win
{
    public class Viewer : UserControl
    {
        private const float Dpi = 96f;
        private readonly ToolStrip _tools = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
        private readonly ToolStripLabel _pageLabel = new ToolStripLabel();
        private readonly Panel _view = new DoubleBufferedPanel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = SystemColors.AppWorkspace };
        private readonly PagePanel _canvas;
        private SectionDocument _document = new SectionDocument();
        private int _currentPage;
        private float _zoom = 1f;

        public Viewer()
        {
            _canvas = new PagePanel(this);
            _view.Controls.Add(_canvas);
            _tools.Items.Add(new ToolStripButton("<", null, (s, e) => CurrentPage = Math.Max(1, CurrentPage - 1)));
            _tools.Items.Add(_pageLabel);
            _tools.Items.Add(new ToolStripButton(">", null, (s, e) => CurrentPage = Math.Min(PageCount, CurrentPage + 1)));
            _tools.Items.Add(new ToolStripButton("+", null, (s, e) => Zoom = Zoom * 1.25f));
            _tools.Items.Add(new ToolStripButton("-", null, (s, e) => Zoom = Zoom / 1.25f));
            Controls.Add(_view);
            Controls.Add(_tools);
            Sidebar = new Sidebar();
            UpdateView();
        }

        public event HyperLinkEventHandler HyperLink;

        public Sidebar Sidebar { get; }
        /// <summary>
        /// GalleyMode, PreviewPages, RepositionPage, SplitView and ViewType are only kept here;
        /// nothing in this stub reads them, whereas the real viewer changes how it lays out pages
        /// by them.
        /// </summary>
        public bool GalleyMode { get; set; }
        /// <summary>
        /// Of these colours, only PagesBackColor is drawn with; the hyperlink and search-result
        /// colours and HyperlinkUnderline are kept but never read, and this stub has no search,
        /// whereas the real viewer applies them to linked and found text.
        /// </summary>
        public bool HyperlinkUnderline { get; set; }
        public Color HyperlinkBackColor { get; set; } = Color.Transparent;
        public Color HyperlinkForeColor { get; set; } = Color.Blue;
        public Color PagesBackColor { get; set; } = Color.White;
        public Color SearchResultsBackColor { get; set; } = Color.Yellow;
        public Color SearchResultsForeColor { get; set; } = Color.Black;
        public int PreviewPages { get; set; }
        public bool RepositionPage { get; set; }
        public bool SplitView { get; set; }
        public GrapeCity.Viewer.Common.Model.ViewType ViewType { get; set; }

        public float Zoom
        {
            get => _zoom;
            set { _zoom = Math.Max(0.1f, Math.Min(8f, value)); UpdateView(); }
        }

        /// <summary>The page shown, from 1; 0 before a document is loaded.</summary>
        public int CurrentPage
        {
            get => _currentPage;
            set { _currentPage = PageCount == 0 ? 0 : Math.Max(1, Math.Min(PageCount, value)); UpdateView(); }
        }

        public SectionDocument Document
        {
            get => _document;
            set { _document = value; _currentPage = PageCount > 0 ? 1 : 0; UpdateView(); }
        }

        private int PageCount => _document?.Pages.Count ?? 0;

        /// <summary>Shows a report: runs it when it has no pages yet.</summary>
        public void LoadDocument(SectionReport report)
        {
            if (report.Document.Pages.Count == 0) report.Run(false);
            Document = report.Document;
        }

        public void LoadDocument(SectionDocument document) => Document = document;

        private void UpdateView()
        {
            _pageLabel.Text = PageCount == 0 ? "" : _currentPage + " / " + PageCount;
            var page = _currentPage > 0 ? _document.Pages[_currentPage - 1] : null;
            _canvas.Size = page == null ? Size.Empty : new Size((int)(page.Width * Dpi * _zoom), (int)(page.Height * Dpi * _zoom));
            _canvas.Invalidate();
        }

        internal void PaintPage(Graphics g)
        {
            if (_currentPage <= 0) return;
            g.Clear(PagesBackColor);
            _document.Pages[_currentPage - 1].Draw(g, Dpi * _zoom, PointF.Empty);
        }

        internal void ClickAt(Point p)
        {
            if (_currentPage <= 0) return;
            var link = _document.Pages[_currentPage - 1].HyperLinkAt(new PointF(p.X / (Dpi * _zoom), p.Y / (Dpi * _zoom)));
            if (link != null) HyperLink?.Invoke(this, new HyperLinkEventArgs(link));
        }

        private sealed class DoubleBufferedPanel : Panel
        {
            public DoubleBufferedPanel() { DoubleBuffered = true; }
        }

        private sealed class PagePanel : Panel
        {
            private readonly Viewer _owner;
            public PagePanel(Viewer owner) { _owner = owner; DoubleBuffered = true; Location = new Point(8, 8); BackColor = Color.White; }
            protected override void OnPaint(PaintEventArgs e) { base.OnPaint(e); _owner.PaintPage(e.Graphics); }
            protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); _owner.ClickAt(e.Location); }
        }
    }

    public delegate void HyperLinkEventHandler(object sender, HyperLinkEventArgs e);

    public class HyperLinkEventArgs : EventArgs
    {
        public HyperLinkEventArgs(string hyperLink) { HyperLink = hyperLink; }
        public string HyperLink { get; }
    }

    /// <summary>The viewer's side panels; this stand-in keeps their settings and shows none of them.</summary>
    public class Sidebar
    {
        public SidebarPanel ParametersPanel { get; } = new SidebarPanel();
        public SidebarPanel SearchPanel { get; } = new SidebarPanel();
        public SidebarPanel ThumbnailsPanel { get; } = new SidebarPanel();
        public SidebarPanel TocPanel { get; } = new SidebarPanel();
        public int Width { get; set; } = 180;
        public int SelectedIndex { get; set; }
    }

    public class SidebarPanel : Panel
    {
    }
}

namespace GrapeCity.Viewer.Common.Model
{
    public enum ViewType { Normal, SinglePage }
}

namespace GrapeCity.ActiveReports.Viewer.Win.Internal
{
    // Named in a C# `using` line only; C# needs the namespace to exist.
    internal static class NamespaceMarker { }
}
