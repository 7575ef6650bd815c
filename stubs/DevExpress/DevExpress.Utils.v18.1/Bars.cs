// Stand-in for DevExpress.XtraBars (DevExpress.XtraBars.v18.1): bar manager, bars, dock controls and
// bar items as the WinForms designers set them up. Each bar shows as a ToolStrip in its dock
// control; a button item raises ItemClick when clicked.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class BarItemLink
    {
        internal BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) : this(item, false) { }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; }
        public bool BeginGroup { get; }
    }

    public class LinksInfo : List<LinkPersistInfo> { }

    public class BarItem : Component
    {
        public string Caption { get; set; }
        public string Name { get; set; }
        public int Id { get; set; }
        public Image Glyph { get; set; }
        public Image LargeGlyph { get; set; }
        public object Tag { get; set; }
        public bool Enabled { get; set; } = true;
        public string Hint { get; set; }
        public event ItemClickEventHandler ItemClick;

        /// <summary>Raises ItemClick as a click on the item's button does.</summary>
        public void PerformClick() => ItemClick?.Invoke(this, new ItemClickEventArgs(this, new BarItemLink(this)));
    }

    public class BarButtonItem : BarItem { }
    public class BarToggleSwitchItem : BarItem
    {
        public bool Checked { get; set; }
    }

    public class BarEditItem : BarItem
    {
        public DevExpress.XtraEditors.Repository.RepositoryItem Edit { get; set; }
        public object EditValue { get; set; }
        public int Width { get; set; }
        public int EditWidth { get; set; }
    }

    public class BarSubItem : BarItem
    {
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
    }

    public class BarOptions
    {
        public bool DrawDragBorder { get; set; } = true;
        public bool UseWholeRow { get; set; }
        public bool AllowQuickCustomization { get; set; } = true;
    }

    public class Bar : Component
    {
        public string BarName { get; set; }
        public string Text { get; set; }
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public Point FloatLocation { get; set; }
        public int Offset { get; set; }
        public BarOptions OptionsBar { get; } = new BarOptions();
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public Control Control { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class BarDockControl : Control
    {
        public BarManager Manager { get; set; }
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        public BarDockStyle BarDockStyle { get => (BarDockStyle)Dock; set => Dock = value == BarDockStyle.Top ? DockStyle.Top : value == BarDockStyle.Bottom ? DockStyle.Bottom : value == BarDockStyle.Left ? DockStyle.Left : value == BarDockStyle.Right ? DockStyle.Right : DockStyle.None; }
    }

    public class BarDockControls : List<BarDockControl> { }

    public class BarManager : Component, ISupportInitialize
    {
        public BarManager() { }
        public BarManager(IContainer container) { container?.Add(this); }

        public List<Bar> Bars { get; } = new List<Bar>();
        public BarItemsList Items { get; } = new BarItemsList();
        public BarDockControls DockControls { get; } = new BarDockControls();
        public RepositoryItemsList RepositoryItems { get; } = new RepositoryItemsList();
        public Control Form { get; set; }
        public int MaxItemId { get; set; }
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool ShowFullMenus { get; set; }
        public bool AllowHtmlText { get; set; }
        public object Controller { get; set; }

        void ISupportInitialize.BeginInit() { }

        /// <summary>Puts each bar as a tool strip into the dock control of its side.</summary>
        void ISupportInitialize.EndInit()
        {
            // The DevExpress BarManager draws its own bars at every dock side and floating. This
            // stub instead puts every bar except a Bottom one into the Top dock control, and it
            // skips a bar that is hidden or that has no such dock control.
            foreach (var bar in Bars)
            {
                var dock = DockControls.Find(d => d.Dock == (bar.DockStyle == BarDockStyle.Bottom ? DockStyle.Bottom : DockStyle.Top));
                if (dock == null || !bar.Visible) continue;
                var strip = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, Text = bar.Text };
                foreach (var link in bar.LinksPersistInfo)
                {
                    if (link.BeginGroup) strip.Items.Add(new ToolStripSeparator());
                    var item = link.Item;
                    // Each link becomes a plain button whose values are read only once, here. A
                    // sub item shows no menu, an edit item no editor and a check item no check
                    // mark. A later change of Caption, Glyph or Enabled does not reach the button,
                    // unlike in the DevExpress bars.
                    var button = new ToolStripButton(item.Caption ?? item.Name, item.Glyph) { ToolTipText = item.Hint, Enabled = item.Enabled };
                    button.DisplayStyle = item.Glyph != null ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.Text;
                    button.Click += (s, e) => item.PerformClick();
                    strip.Items.Add(button);
                }
                dock.Controls.Add(strip);
                dock.Height = dock.Controls.Count * strip.PreferredSize.Height;
            }
        }
    }

    public class BarItemsList : List<BarItem> { }
    public class RepositoryItemsList : List<DevExpress.XtraEditors.Repository.RepositoryItem> { }
}

namespace DevExpress.XtraBars.Ribbon
{
    public class GalleryItemGroup : Component
    {
        public string Caption { get; set; }
    }

    /// <summary>A gallery shown in a bar item: its groups of items, their image size and columns.</summary>
    public class InRibbonGallery
    {
        public int ColumnCount { get; set; }
        public System.Drawing.Size ImageSize { get; set; }
        public System.Collections.Generic.List<GalleryItemGroup> Groups { get; } = new System.Collections.Generic.List<GalleryItemGroup>();
    }
}

namespace DevExpress.XtraBars
{
    public class BarCheckItem : BarItem
    {
        public bool Checked { get; set; }
    }

    /// <summary>A context menu of bar items.</summary>
    public class PopupMenu : Component
    {
        public System.Collections.Generic.List<BarItem> Items { get; } = new System.Collections.Generic.List<BarItem>();
        public BarItemLink AddItem(BarItem item) { Items.Add(item); return new BarItemLink(item); }
    }
}
