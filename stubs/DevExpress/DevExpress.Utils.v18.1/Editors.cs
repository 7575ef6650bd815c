// Stand-in for DevExpress.XtraEditors WinForms editors (DevExpress.XtraEditors.v18.1): the checked
// list box, the checked combo box (a text box with a drop-down check list; EditValue is the
// checked values joined with ", "), the separator line, editor buttons and repository items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, Ellipsis, Combo, Delete, OK, Plus, Minus, Redo, Undo, Search, Clear }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class EditorButtonCollection : List<EditorButton>
    {
        public void AddRange(EditorButton[] buttons) => base.AddRange(buttons);
    }

    public class ItemCheckEventArgs : EventArgs
    {
        public ItemCheckEventArgs(int index, CheckState state) { Index = index; State = state; }
        public int Index { get; }
        public CheckState State { get; }
    }
    public delegate void ItemCheckEventHandler(object sender, ItemCheckEventArgs e);

    public class CheckedListBoxItem
    {
        public CheckedListBoxItem(object value, string description, CheckState checkState, bool enabled)
        { Value = value; Description = description; CheckState = checkState; Enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public CheckState CheckState { get; set; }
        public bool Enabled { get; set; }
        public override string ToString() => Description ?? Convert.ToString(Value);
    }

    public class CheckedListBoxItemCollection : List<CheckedListBoxItem>
    {
        public CheckedListBoxItem Add(object value, string description, CheckState checkState, bool enabled)
        {
            var item = new CheckedListBoxItem(value, description, checkState, enabled);
            Add(item);
            return item;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemButtonEdit : RepositoryItem
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public bool AutoHeight { get; set; } = true;
        public TextEditStyles TextEditStyle { get; set; }
        public DefaultBoolean AllowNullInput { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public Control Control { get; set; }
    }

    public class RepositoryItemFontEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit { }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemButtonEdit
    {
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public bool ShowButtons { get; set; } = true;
        public bool ShowPopupCloseButton { get; set; } = true;
        public char SeparatorChar { get; set; } = ',';
    }
}

namespace DevExpress.XtraEditors
{
    public class SeparatorControl : Control, ISupportInitialize
    {
        public SeparatorControl() { Height = 23; }
        protected override void OnPaint(PaintEventArgs e)
        {
            int y = Height / 2;
            e.Graphics.DrawLine(SystemPens.ControlDark, 4, y, Width - 5, y);
        }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>A CheckedListBox that reports checks with the XtraEditors event data.</summary>
    public class CheckedListBoxControl : CheckedListBox, ISupportInitialize
    {
        public CheckedListBoxControl()
        {
            CheckOnClick = true;
            // The WinForms ItemCheck forwarded here fires before the item's state changes, so a
            // handler still reads the old state from the list; the DevExpress ItemCheck fires
            // after the change.
            base.ItemCheck += (s, e) => ItemCheck?.Invoke(this, new Controls.ItemCheckEventArgs(e.Index, e.NewValue));
        }
        public new event DevExpress.XtraEditors.Controls.ItemCheckEventHandler ItemCheck;
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>A read-only text box that lists the checked items and opens a check list below it.</summary>
    public class CheckedComboBoxEdit : UserControl, ISupportInitialize
    {
        readonly TextBox text = new TextBox { ReadOnly = true, Dock = DockStyle.Fill, BackColor = SystemColors.Window };
        readonly Button drop = new Button { Text = "▾", Dock = DockStyle.Right, Width = 20, FlatStyle = FlatStyle.Flat };

        public CheckedComboBoxEdit()
        {
            Height = 21;
            Controls.Add(text);
            Controls.Add(drop);
            drop.Click += (s, e) => ShowPopup();
            text.Click += (s, e) => ShowPopup();
            text.KeyDown += (s, e) => OnKeyDown(e);
        }

        public RepositoryItemCheckedComboBoxEdit Properties { get; } = new RepositoryItemCheckedComboBoxEdit();

        string Separator => Properties.SeparatorChar + " ";

        public object EditValue
        {
            get => string.Join(Separator, Properties.Items.Where(i => i.CheckState == CheckState.Checked).Select(i => Convert.ToString(i.Value)));
            set
            {
                var wanted = new HashSet<string>((Convert.ToString(value) ?? string.Empty)
                    .Split(Properties.SeparatorChar).Select(v => v.Trim()).Where(v => v.Length > 0));
                foreach (var item in Properties.Items)
                    item.CheckState = wanted.Contains(Convert.ToString(item.Value)) ? CheckState.Checked : CheckState.Unchecked;
                // EditValueChanged is raised here even when no check state changed; DevExpress
                // raises it only when the value changes.
                RefreshEditValue();
            }
        }

        /// <summary>Shows the checked items' descriptions and raises EditValueChanged.</summary>
        public void RefreshEditValue()
        {
            text.Text = string.Join(Separator, Properties.Items.Where(i => i.CheckState == CheckState.Checked).Select(i => i.ToString()));
            EditValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public event EventHandler EditValueChanged;

        void ShowPopup()
        {
            var list = new CheckedListBox { CheckOnClick = true, BorderStyle = BorderStyle.None, IntegralHeight = false };
            // The popup list ignores each item's Enabled, so a disabled item can still be checked
            // here, which the DevExpress popup does not allow.
            foreach (var item in Properties.Items) list.Items.Add(item, item.CheckState == CheckState.Checked);
            list.Size = new Size(Math.Max(Width, 120), Math.Min(200, Math.Max(1, list.Items.Count) * list.ItemHeight + 6));
            var host = new ToolStripControlHost(list) { Padding = Padding.Empty, Margin = Padding.Empty, AutoSize = false, Size = list.Size };
            var dropDown = new ToolStripDropDown { Padding = Padding.Empty };
            dropDown.Items.Add(host);
            dropDown.Closed += (s, e) =>
            {
                for (int i = 0; i < list.Items.Count; i++)
                    ((Controls.CheckedListBoxItem)list.Items[i]).CheckState = list.GetItemCheckState(i);
                RefreshEditValue();
            };
            dropDown.Show(this, new Point(0, Height));
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}

namespace DevExpress.XtraBars
{
    public enum CheckBoxVisibility { None, BeforeText, AfterText }
}

namespace DevExpress.Utils.Win
{
    public interface IPopupControl
    {
        Form PopupWindow { get; }
    }
}
