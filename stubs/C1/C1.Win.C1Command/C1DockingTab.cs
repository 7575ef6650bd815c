// Stand-in for ComponentOne C1.Win.C1Command (C1DockingTab, C1DockingTabPage and their enums),
// written from the calls in 001's forms: a docking tab is a WinForms TabControl whose pages carry a
// caption and tab colours; the ComponentOne look (TabStyle, VisualStyle) is kept as settings only.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public enum TabStyleEnum { Default, Rounded, Sloping, VisualStudio, Office2003, Office2007, WindowsXP, Classic, Office2010, WhidbeyTab }

    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Black, Office2007Silver, Office2010Blue, Office2010Black, Office2010Silver }

    /// <summary>A tab control whose pages are C1DockingTabPage.</summary>
    public class C1DockingTab : TabControl, ISupportInitialize
    {
        private Color _tabAreaBackColor = SystemColors.Control;

        public C1DockingTab()
        {
            DrawMode = TabDrawMode.OwnerDrawFixed;
        }

        public TabStyleEnum TabStyle { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBase { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public bool TabsCanFocus { get; set; } = true;
        public bool ShowTabList { get; set; }
        public int TabsSpacing { get; set; }

        public Color TabAreaBackColor
        {
            get => _tabAreaBackColor;
            set { _tabAreaBackColor = value; Invalidate(); }
        }

        /// <summary>Draws a tab with the page's caption and tab colours.</summary>
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            if (e.Index < 0 || e.Index >= TabPages.Count) return;
            var page = TabPages[e.Index];
            var dp = page as C1DockingTabPage;
            bool selected = e.Index == SelectedIndex;
            Color back = dp == null ? SystemColors.Control : (selected && !dp.TabBackColorSelected.IsEmpty ? dp.TabBackColorSelected : dp.TabBackColor);
            Color fore = dp == null ? ForeColor : (selected && !dp.TabForeColorSelected.IsEmpty ? dp.TabForeColorSelected : dp.TabForeColor);
            if (back.IsEmpty) back = selected ? SystemColors.Window : SystemColors.Control;
            if (fore.IsEmpty) fore = ForeColor;
            using (var b = new SolidBrush(back)) e.Graphics.FillRectangle(b, e.Bounds);
            TextRenderer.DrawText(e.Graphics, page.Text, Font, e.Bounds, fore,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
        }

        protected override void OnSelecting(TabControlCancelEventArgs e)
        {
            base.OnSelecting(e);
            if (!TabsCanFocus) BeginInvokeFocusBack();
        }

        private void BeginInvokeFocusBack()
        {
            // the tabs themselves take no focus: hand it to the page that becomes current
            if (IsHandleCreated) BeginInvoke((MethodInvoker)(() => SelectedTab?.SelectNextControl(SelectedTab, true, true, true, false)));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A page of a C1DockingTab; CaptionText is the text on its tab.</summary>
    public class C1DockingTabPage : TabPage
    {
        public C1DockingTabPage() { UseVisualStyleBackColor = false; }

        public string CaptionText
        {
            get => Text;
            set { Text = value; Parent?.Invalidate(); }
        }

        public Color TabBackColor { get; set; }
        public Color TabBackColorSelected { get; set; }
        public Color TabForeColor { get; set; }
        public Color TabForeColorSelected { get; set; }
    }
}
