/*
 * Builds a tab control out of surface elements, and hosts a native text box inside an element. A
 * TabStrip holds two containers: a tab row docked at the top and a selection area. The selection
 * area shows only the content of the selected TabItem. A TabItem calls its strip's SyncSelection
 * when it is selected, or when its content changes while it is selected. TextBoxHost wraps a
 * Windows Forms TextBox and sizes itself from a sample string. It aligns text vertically by moving
 * the edit control's formatting rectangle through SendMessage, and its nested EditorTextBox sends
 * key events back to the host.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Controls.Framework
{
    #region class TabStrip
    /// <summary>
    /// The constructor fixes the child order: index 0 is the tab row and index 1 the selection
    /// area. TabArea and SelectionArea read the children by those indices, so inserting another
    /// child ahead of them breaks both properties.
    /// </summary>
    internal class TabStrip : TabBase
    {
        #region constructors
        public TabStrip(ElementContainer parent)
            : base(parent)
        {
            // add tab area
            ContainerElement ctl = new ContainerElement();
            AddChildElement(ctl, DockStyle.Top);

            // add selection area
            ContainerElement ctl2 = new ContainerElement();
            Children.Add(ctl2);
        }
        public TabStrip()
            : this(null)
        {
        }
        #endregion

        #region public
        public ContainerElement TabArea
        {
            get { return Children.ItemAt(0) as ContainerElement; }
        }
        public ContainerElement SelectionArea
        {
            get { return Children.ItemAt(1) as ContainerElement; }
        }
        /// <summary>
        /// Returns the first TabItem in the tab row whose Selected flag is set, or null if none is
        /// set; children that are not TabItem are skipped.
        /// </summary>
        public TabItem SelectedTab
        {
            get
            {
                foreach (SurfaceElement child in TabArea.Children)
                {
                    TabItem tab = child as TabItem;
                    if (tab != null && tab.Selected)
                        return tab;
                }
                return null;
            }
            // Setting null does nothing, so this setter cannot clear the selection. A tab outside
            // TabArea.Children throws ArgumentException before any state changes. Only the new
            // tab's flag is set here, and its OnSelectedChanged then calls SyncSelection.
            set
            {
                if (value != null)
                {
                    if (!TabArea.Children.Contains(value))
                        throw new ArgumentException("Element is not a member of the TabArea.Children collection");
                    value.Selected = true;
                }
            }
        }
        public ElementCollection SelectionItems
        {
            // Returns the selection area's children, the same collection as SelectionArea.Children.
            get { return SelectionArea.Children; }
        }
        public void ClearTabs()
        {
            TabArea.Children.Clear();
            SelectionItems.Clear();
        }
        /// <summary>
        /// Returns the first tab whose Content contains the given element, as decided by
        /// IsContainedBy, or null if no tab matches.
        /// </summary>
        public TabItem FindTab(SurfaceElement child)
        {
            foreach (SurfaceElement element in TabArea.Children)
            {
                TabItem tab = element as TabItem;
                if (tab != null && child.IsContainedBy(tab.Content))
                    return tab;
            }
            return null;
        }
        #endregion

        #region internal
        /// <summary>
        /// Works in two passes. The first pass adds each tab's Content that is not yet in the
        /// selection area, so content is added lazily and never removed here. The second pass shows
        /// only the selected tab's content and hides every other child, including content left over
        /// from removed tabs. With no selected tab, every child is hidden.
        /// </summary>
        internal void SyncSelection()
        {
            ElementCollection children = SelectionArea.Children;
            foreach (SurfaceElement element in TabArea.Children)
            {
                TabItem tab = element as TabItem;
                if (tab != null && !children.Contains(tab.Content))
                    children.Add(tab.Content);
            }
            {
                TabItem selected = SelectedTab;
                foreach (SurfaceElement element in children)
                {
                    element.Visible = selected != null && element == selected.Content;
                }
            }
        }
        #endregion

        #region virtuals
        protected virtual void OnTabsChanged()
        {
        }
        #endregion
    }
    #endregion

    #region TabItem
    internal class TabItem : TabItemBase
    {
        SurfaceElement _content;

        #region ctor
        public TabItem(ElementContainer parent, string header)
            : base(parent, new object[] { header })
        {
        }
        public TabItem(string header)
            : this(null, header)
        {
        }
        public TabItem()
            : this(null, null)
        {
        }
        #endregion
        #region public
        public SurfaceElement Content
        {
            get { return _content; }
            // Assigning content to a selected tab resyncs the strip at once; an unselected tab
            // waits until it is selected.
            set { _content = value; UpdateOwner(); }
        }
        #endregion
        #region layout
        /// <summary>
        /// Finds the nearest TabStrip ancestor through FindParent and asks it to resync. Because of
        /// the Selected check, a tab losing selection does nothing here, while the tab gaining
        /// selection triggers the resync. Nothing happens when there is no TabStrip ancestor.
        /// </summary>
        void UpdateOwner()
        {
            if (Selected)
            {
                TabStrip owner = FindParent(typeof(TabStrip)) as TabStrip;
                if (owner != null)
                    owner.SyncSelection();
            }
        }
        protected override void OnSelectedChanged()
        {
            base.OnSelectedChanged();
            UpdateOwner();
        }
        public override SurfaceElement Clone()
        {
            // The content is cloned too, so the copy does not share its element with this tab. The
            // assignment goes through Content, so it resyncs a strip only if the clone is selected
            // and already has a TabStrip ancestor.
            TabItem clone = (TabItem)base.Clone();
            clone.Content = Content != null ? Content.Clone() : null;
            return clone;
        }
        #endregion
    }
    #endregion TabItem
    #region TextBoxHost
    internal class TextBoxHost : TextBoxHostBase
    {
        #region constructors
        public TextBoxHost(ElementContainer parent, string text)
            : base(parent)
        {
            // CreateEditor is virtual and called from this constructor, so an override in a
            // derived class runs before that class's own constructor body.
            this.InnerControl = CreateEditor();
            this.Editor.Visible = false;
            this.Editor.AutoSize = false;
            this.Editor.BorderStyle = BorderStyle.None;
            this.Editor.Margin = Padding.Empty;
            this.Editor.Multiline = true;
            this.Editor.AcceptsReturn = true;
            this.Text = text;
        }
        public TextBoxHost(string text)
            : this(null, text)
        {
        }
        public TextBoxHost(ElementContainer parent)
            : this(parent, string.Empty)
        {
        }
        public TextBoxHost()
            : this(null, string.Empty)
        {
        }
        #endregion

        #region public
        public string Text
        {
            get { return (this.Editor == null ? "" : this.Editor.Text); }
            set { if (this.Editor != null) this.Editor.Text = value; }
        }
        public TextBox Editor
        {
            get { return this.InnerControl as TextBox; }
        }
        #endregion

        #region rendering
        /// <summary>
        /// Measuring happens only when RequireRender reports pending work. SyncEditor and
        /// UpdateEditorBounds run on every call, so the native editor follows the element even
        /// without a new measurement.
        /// </summary>
        public override void LayoutParts(Graphics g)
        {
            if (RequireRender())
            {
                if (NaturalSize)
                {
                    // measure height, width
                    int nChars = Editor.MaxLength;
                    if ((nChars <= 0) || (nChars > 50))
                        nChars = Math.Max(8, Editor.Text.Length + 2);

                    ElementContainer view = Host;
                    Rectangle bounds = Rectangle.Empty;
                    // The width comes from a run of '0' characters, not the actual text, so only
                    // the character count matters. bounds is still empty here, so Measure receives
                    // width 0 when AutoSizeWidth is false.
                    bounds.Size = view.Measure(
                        this, g, new string('0', nChars + 2), AutoSizeWidth ? -1 : bounds.Width);
                    bounds = view.AddPadding(bounds);

                    SetSize(bounds.Size);
                }
                Invalidate(false);
            }

            SyncEditor();
            UpdateEditorBounds();
        }
        /// <summary>
        /// Skipped when there is no editor. Otherwise the base sync runs first and the host's
        /// options are applied after it, so the host's options win. This is also where Multiline
        /// and AcceptsReturn stop being the constructor's values and follow Host.Multiline.
        /// </summary>
        public override void SyncEditor()
        {
            if (Editor != null)
            {
                base.SyncEditor();
                ApplyEditorOptions();
            }
        }
        protected virtual TextBox CreateEditor()
        {
            return new EditorTextBox();
        }
        #endregion

        #region overrides
        /// <summary>
        /// Applies the host's alignment and multiline settings to the editor.
        /// </summary>
        protected virtual void ApplyEditorOptions()
        {
            if (Editor != null)
            {
                ApplyAlignment();
                Editor.WordWrap = Host.Multiline;
                Editor.Multiline = Host.Multiline;
                Editor.AcceptsReturn = Host.Multiline;
            }
        }
        /// <summary>
        /// Re-aligns text on focus if the line count has changed since the last vertical alignment.
        /// _curLine starts at 0 and the edit control reports at least one line, so the first focus
        /// always re-aligns.
        /// </summary>
        public override void OnGotFocus(EventArgs e)
        {
            if (_curLine > -1 && _curLine != GetLineCount())
                ApplyAlignment();
            base.OnGotFocus(e);
        }
        #endregion

        #region Content alignment

        /// <summary>
        /// One overload passes plain pointer-sized arguments. The other passes a Rectangle by
        /// reference, for messages that read or write the formatting rectangle.
        /// </summary>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2118:ReviewSuppressUnmanagedCodeSecurityUsage")]
        [System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SendMessage")]
        static extern int SendMessage(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2118:ReviewSuppressUnmanagedCodeSecurityUsage")]
        [System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SendMessage")]
        static extern int SendMessage(IntPtr hWnd, int msg, IntPtr wParam, ref Rectangle lParam);


        const int EM_CHARFROMPOS = 0xd7;
        const int EM_LINEFROMCHAR = 0xc9;
        const int EM_GETLINECOUNT = 0xba;
        const int EM_GETFORMATRECT = 0xb2;
        const int EM_SETFORMATRECT = 0xb3;

        /// <summary>
        /// Near and any unknown horizontal value map to Left. TextBox has no vertical alignment, so
        /// for Center and Far the formatting rectangle is shifted down instead. Other vertical
        /// values leave the formatting rectangle as it was.
        /// </summary>
        protected void ApplyAlignment()
        {
            switch (Host.HorizontalAlignment)
            {
                case TextAlignMode.Center:
                    this.Editor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
                    break;
                case TextAlignMode.Far:
                    this.Editor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
                    break;
                default:
                    this.Editor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left;
                    break;
            }

            TextAlignMode align = Host.VerticalAlignment;
            if (align == TextAlignMode.Center || align == TextAlignMode.Far)
            {
                _curLine = GetLineCount();
                Rectangle rcFormat = Editor.ClientRectangle;
                // The text block's height is the line count times the font height, plus 2. The
                // margin is the unused client height, never negative. Example: a 60 pixel client
                // area with a 15 pixel font and 2 lines gives a block of 32 and a margin of 28;
                // Far shifts down 28 and Center 14.
                int lines = _curLine * Editor.Font.Height + 2;
                int margin = Math.Max(0, rcFormat.Height - lines);
                switch (align)
                {
                    case TextAlignMode.Far:
                        rcFormat.Offset(0, margin);
                        break;
                    case TextAlignMode.Center:
                        rcFormat.Offset(0, margin / 2);
                        break;
                    default:
                        _curLine = -1;
                        break;
                }
                IntPtr hTxtctl = InnerControl.Handle;
                SendMessage(hTxtctl, EM_SETFORMATRECT, IntPtr.Zero, ref rcFormat);
            }
        }

        int _curLine;
        /// <summary>
        /// Gets the count of the lines.
        /// </summary>
        /// <remarks>If there are multiple lines of text in the control, the return value is the number of lines of text. If the control contains a single line of text, the return value is 1.</remarks>
        protected int GetLineCount()
        {
            IntPtr hTxtctl = InnerControl.Handle;
            return SendMessage(hTxtctl, EM_GETLINECOUNT, IntPtr.Zero, IntPtr.Zero);
        }
        #endregion

        #region inner textbox
        internal class EditorTextBox : TextBox
        {
            /// <summary>
            /// Takes effect only under an XView parent whose HandleElementFocus is set. Tab and
            /// Shift+Tab go to the view unless the box accepts tabs, Enter unless it accepts
            /// returns, and Escape always. Ctrl+Enter counts as input in multiline mode; every
            /// other key gets the TextBox default.
            /// </summary>
            protected override bool IsInputKey(Keys keyData)
            {
                XView view = Parent as XView;
                if (view != null && view.HandleElementFocus)
                {
                    switch (keyData)
                    {
                        case Keys.Tab:
                        case Keys.Tab | Keys.Shift:
                            if (!AcceptsTab)
                                return view.IsInputKey(this, keyData);
                            break;
                        case Keys.Enter:
                            if (!AcceptsReturn)
                                return view.IsInputKey(this, keyData);
                            break;
                        case Keys.Enter | Keys.Control:
                            if (Multiline)
                                return true;
                            break;
                        case Keys.Escape:
                            return view.IsInputKey(this, keyData);
                    }
                }
                return base.IsInputKey(keyData);
            }

            protected override void OnKeyDown(KeyEventArgs e)
            {
                // The host sees the key first, so it receives Tab before an unaccepted Tab is
                // suppressed and kept from producing a character.
                TextBoxHost textbox = Tag as TextBoxHost;
                if (textbox != null)
                    textbox.InvokeKeyDown(e);
                if (e.KeyData == Keys.Tab || e.KeyData == (Keys.Tab | Keys.Shift))
                {
                    if (!AcceptsTab)
                        e.SuppressKeyPress = true;
                }
                base.OnKeyDown(e);
            }

            protected override void OnKeyPress(KeyPressEventArgs e)
            {
                TextBoxHost textbox = Tag as TextBoxHost;
                if (textbox != null)
                    textbox.OnKeyPress(e);
                base.OnKeyPress(e);
            }

            protected override void OnKeyUp(KeyEventArgs e)
            {
                TextBoxHost textbox = Tag as TextBoxHost;
                if (textbox != null)
                    textbox.OnKeyUp(e);
                base.OnKeyUp(e);
            }
        }
        #endregion
    }
    #endregion
}
