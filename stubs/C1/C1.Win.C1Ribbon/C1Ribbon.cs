// Stand-in for ComponentOne C1.Win.C1Ribbon, written from 001's one ribbon form
// (frmBusinessIntelligence): a ribbon of tabs, groups and items (buttons, toggle buttons with
// toggle groups, menus, combo boxes, text/numeric boxes, date pickers, check boxes, labels,
// separators). The ribbon shows its items on a WinForms ToolStrip (one strip per ribbon, groups
// divided by separators) and the items raise the events the form handles: Click, PressedChanged,
// SelectedIndexChanged, TextChanged, ValueChanged, CheckedChanged.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Ribbon
{
    public enum TextImageRelation { ImageBeforeText, ImageAboveText, TextBeforeImage, TextAboveImage, Overlay }
    public enum ComboBoxAutoCompleteMode { None, Suggest, Append, SuggestAppend }
    /// <summary>
    /// The visual style values set on the form and ribbon are only stored in this stub and never
    /// change how the strip looks, unlike C1Ribbon, where they switch the theme.
    /// </summary>
    public enum VisualStyle { Custom, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Windows7, Office }

    /// <summary>A form that carries a ribbon.</summary>
    public class C1RibbonForm : Form
    {
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleHolder { get; set; }
    }

    public class C1Ribbon : Control, ISupportInitialize
    {
        private readonly ToolStrip _strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32) };
        private bool _init;

        public C1Ribbon()
        {
            Dock = DockStyle.Top;
            Height = 70;
            Tabs = new RibbonItemCollection<RibbonTab>(this);
            Controls.Add(_strip);
        }

        public RibbonItemCollection<RibbonTab> Tabs { get; }
        public RibbonApplicationMenu ApplicationMenuHolder { get; set; }
        public RibbonConfigToolBar ConfigToolBarHolder { get; set; }
        public RibbonQat QatHolder { get; set; }
        public VisualStyle VisualStyle { get; set; }

        /// <summary>
        /// The groups of every visible tab are laid out one after another on a single strip, so
        /// there is no tab to pick. C1Ribbon shows only the groups of the selected tab under a row
        /// of tab headers.
        /// </summary>
        internal void Rebuild()
        {
            if (_init) return;
            _strip.SuspendLayout();
            _strip.Items.Clear();
            foreach (var tab in Tabs.Where(t => t.Visible))
                foreach (var group in tab.Groups.Where(g => g.Visible))
                {
                    if (_strip.Items.Count > 0) _strip.Items.Add(new ToolStripSeparator());
                    foreach (var item in group.Items) if (item.Visible) _strip.Items.Add(item.StripItem);
                }
            _strip.ResumeLayout();
        }

        public void BeginInit() { _init = true; }
        public void EndInit() { _init = false; Rebuild(); }
    }

    /// <summary>The items of a ribbon element; changes rebuild the ribbon's strip.</summary>
    public class RibbonItemCollection<T> : IEnumerable<T> where T : RibbonItem
    {
        private readonly List<T> _items = new List<T>();
        private readonly object _owner;
        internal RibbonItemCollection(object owner) { _owner = owner; }

        public int Count => _items.Count;
        public T this[int index] => _items[index];

        public void Add(T item) { _items.Add(item); Changed(); }
        public void Insert(int index, T item) { _items.Insert(index, item); Changed(); }
        public void Remove(T item) { _items.Remove(item); Changed(); }
        public void Clear() { _items.Clear(); Changed(); }
        public int IndexOf(T item) => _items.IndexOf(item);

        private void Changed()
        {
            switch (_owner)
            {
                case C1Ribbon r: r.Rebuild(); break;
                case RibbonItem i: i.ItemsChanged(); break;
            }
        }

        public IEnumerator<T> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class RibbonItemCollection : RibbonItemCollection<RibbonItem>
    {
        internal RibbonItemCollection(object owner) : base(owner) { }

        /// <summary>Adds a plain entry with this text (combo box lists).</summary>
        public void Add(string text) => Add(new RibbonButton { Text = text });
    }

    public abstract class RibbonItem : Component
    {
        private string _text;
        private bool _enabled = true, _visible = true;
        private Image _small, _large;
        private ToolStripItem _stripItem;

        public string Name { get; set; }
        public object Tag { get; set; }
        public string ToolTip { get => StripItem.ToolTipText; set => StripItem.ToolTipText = value; }
        public TextImageRelation TextImageRelation { get; set; }
        public string Text { get => _text; set { _text = value; Sync(); } }
        public bool Enabled { get => _enabled; set { _enabled = value; Sync(); } }
        public bool Visible { get => _visible; set { _visible = value; Sync(); } }
        public Image SmallImage { get => _small; set { _small = value; Sync(); } }
        public Image LargeImage { get => _large; set { _large = value; Sync(); } }

        internal ToolStripItem StripItem => _stripItem ?? (_stripItem = CreateStripItem());

        protected abstract ToolStripItem CreateStripItem();

        protected virtual void Sync()
        {
            var si = StripItem;
            if (!(si is ToolStripControlHost) && !(si is ToolStripSeparator)) si.Text = _text;
            si.Enabled = _enabled;
            si.Visible = _visible;
            si.Image = _large ?? _small;
            si.TextImageRelation = TextImageRelation == TextImageRelation.ImageAboveText
                ? System.Windows.Forms.TextImageRelation.ImageAboveText : System.Windows.Forms.TextImageRelation.ImageBeforeText;
        }

        internal virtual void ItemsChanged() { }
    }

    public class RibbonTab : RibbonItem
    {
        public RibbonTab() { Groups = new RibbonItemCollection<RibbonGroup>(this); }
        public RibbonItemCollection<RibbonGroup> Groups { get; }
        /// <summary>
        /// The labels made for tabs and groups are never added to the strip by Rebuild, so tab
        /// titles and group captions do not appear, unlike on a C1Ribbon.
        /// </summary>
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }

    public class RibbonGroup : RibbonItem
    {
        public RibbonGroup() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }

    public class RibbonButton : RibbonItem
    {
        public event EventHandler Click;
        protected override ToolStripItem CreateStripItem()
        {
            var b = new ToolStripButton();
            b.Click += (s, e) => OnClick(e);
            return b;
        }
        protected virtual void OnClick(EventArgs e) => Click?.Invoke(this, e);
        public void PerformClick() => OnClick(EventArgs.Empty);
    }

    public class RibbonToggleButton : RibbonItem
    {
        private bool _pressed;
        public event EventHandler PressedChanged;
        public event EventHandler Click;

        /// <summary>Buttons of one toggle group: pressing one releases the others.</summary>
        public string ToggleGroupName { get; set; }
        public RibbonItem Owner { get; internal set; }

        public bool Pressed
        {
            get => _pressed;
            set
            {
                if (_pressed == value) return;
                _pressed = value;
                ((ToolStripButton)StripItem).Checked = value;
                if (value && !string.IsNullOrEmpty(ToggleGroupName) && Owner is RibbonMenu m)
                    foreach (var other in m.Items.OfType<RibbonToggleButton>())
                        if (other != this && other.ToggleGroupName == ToggleGroupName) other.Pressed = false;
                PressedChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override ToolStripItem CreateStripItem()
        {
            var b = new ToolStripButton();
            b.Click += (s, e) =>
            {
                if (string.IsNullOrEmpty(ToggleGroupName) || !Pressed) Pressed = !Pressed;
                Click?.Invoke(this, e);
            };
            return b;
        }
    }

    public class RibbonMenu : RibbonItem
    {
        public RibbonMenu() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }

        protected override ToolStripItem CreateStripItem() => new ToolStripDropDownButton();

        internal override void ItemsChanged()
        {
            var dd = (ToolStripDropDownButton)StripItem;
            dd.DropDownItems.Clear();
            foreach (var item in Items)
            {
                if (item is RibbonToggleButton t) t.Owner = this;
                var si = item.StripItem;
                if (si is ToolStripButton b)
                {
                    // a drop-down holds menu items: mirror the button
                    var mi = new ToolStripMenuItem(item.Text, item.SmallImage ?? item.LargeImage) { Enabled = item.Enabled, Checked = b.Checked };
                    mi.Click += (s, e) => { b.PerformClick(); mi.Checked = b.Checked; };
                    if (item is RibbonToggleButton tb) tb.PressedChanged += (s, e) => mi.Checked = tb.Pressed;
                    dd.DropDownItems.Add(mi);
                }
                else if (si is ToolStripSeparator) dd.DropDownItems.Add(new ToolStripSeparator());
            }
        }
    }

    public class RibbonSeparator : RibbonItem
    {
        protected override ToolStripItem CreateStripItem() => new ToolStripSeparator();
    }

    public class RibbonLabel : RibbonItem
    {
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }

    public class RibbonComboBox : RibbonItem
    {
        public RibbonComboBox() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
        public event EventHandler SelectedIndexChanged;
        public event EventHandler TextChanged;
        public ComboBoxAutoCompleteMode AutoCompleteMode { get; set; }
        /// <summary>
        /// The label is held in a Label that is never placed on the strip, so it is not shown. The
        /// same holds for Label and LabelWidth on the text box, date picker and numeric box, which
        /// C1Ribbon draws beside the field.
        /// </summary>
        public string Label { get => _label.Text; set => _label.Text = value; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get => Combo.Width; set => Combo.Width = value; }
        public int MaxLength { get => Combo.MaxLength; set => Combo.MaxLength = value; }
        private readonly Label _label = new Label { AutoSize = true };

        private ToolStripComboBox Combo => (ToolStripComboBox)StripItem;

        public int SelectedIndex { get => Combo.SelectedIndex; set => Combo.SelectedIndex = value; }
        public new string Text { get => Combo.Text; set => Combo.Text = value; }

        protected override ToolStripItem CreateStripItem()
        {
            var c = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
            c.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e);
            c.TextChanged += (s, e) => TextChanged?.Invoke(this, e);
            return c;
        }

        internal override void ItemsChanged()
        {
            Combo.Items.Clear();
            foreach (var i in Items) Combo.Items.Add(i.Text ?? "");
        }
    }

    public class RibbonTextBox : RibbonItem
    {
        public event EventHandler TextChanged;
        public string Label { get; set; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get => Box.Width; set => Box.Width = value; }
        public int MaxLength { get => Box.MaxLength; set => Box.MaxLength = value; }
        private ToolStripTextBox Box => (ToolStripTextBox)StripItem;
        public new string Text { get => Box.Text; set => Box.Text = value; }

        protected override ToolStripItem CreateStripItem()
        {
            var t = new ToolStripTextBox();
            t.TextChanged += (s, e) => TextChanged?.Invoke(this, e);
            return t;
        }
    }

    public class RibbonDatePicker : RibbonItem
    {
        private readonly DateTimePicker _picker = new DateTimePicker { Format = DateTimePickerFormat.Short, Width = 100 };
        public event EventHandler ValueChanged;
        public string Label { get; set; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get => _picker.Width; set => _picker.Width = value; }
        public string Format { get => _picker.CustomFormat; set { _picker.Format = DateTimePickerFormat.Custom; _picker.CustomFormat = value; } }

        public object Value
        {
            get => _picker.Value;
            set { if (value is DateTime d) _picker.Value = d; }
        }

        protected override ToolStripItem CreateStripItem()
        {
            _picker.ValueChanged += (s, e) => ValueChanged?.Invoke(this, e);
            return new ToolStripControlHost(_picker);
        }
    }

    public class RibbonNumericBox : RibbonItem
    {
        private readonly NumericUpDown _box = new NumericUpDown { Width = 60, Maximum = 1000000 };
        public event EventHandler ValueChanged;
        public string Label { get; set; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get => _box.Width; set => _box.Width = value; }
        /// <summary>
        /// Format is only stored and not applied to the NumericUpDown, so the number keeps the
        /// control's default display.
        /// </summary>
        public string Format { get; set; }
        public double Value { get => (double)_box.Value; set => _box.Value = (decimal)value; }
        public double Minimum { get => (double)_box.Minimum; set => _box.Minimum = (decimal)value; }
        public double Maximum { get => (double)_box.Maximum; set => _box.Maximum = (decimal)value; }

        protected override ToolStripItem CreateStripItem()
        {
            _box.ValueChanged += (s, e) => ValueChanged?.Invoke(this, e);
            return new ToolStripControlHost(_box);
        }
    }

    public class RibbonCheckBox : RibbonItem
    {
        private readonly CheckBox _box = new CheckBox { AutoSize = true, BackColor = Color.Transparent };
        public event EventHandler CheckedChanged;
        public bool Checked { get => _box.Checked; set => _box.Checked = value; }

        protected override ToolStripItem CreateStripItem()
        {
            _box.CheckedChanged += (s, e) => CheckedChanged?.Invoke(this, e);
            return new ToolStripControlHost(_box);
        }

        protected override void Sync()
        {
            base.Sync();
            _box.Text = Text;
        }
    }

    /// <summary>
    /// The application menu, configuration toolbar and quick access toolbar are labels that Rebuild
    /// never adds, so none of them appears, whereas C1Ribbon shows an application button and a
    /// quick access toolbar.
    /// </summary>
    public class RibbonApplicationMenu : RibbonItem
    {
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }

    public class RibbonConfigToolBar : RibbonItem
    {
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }

    public class RibbonQat : RibbonItem
    {
        protected override ToolStripItem CreateStripItem() => new ToolStripLabel();
    }
}
