/*
 * Hosts a set of resizable panels in one WinForms control and keeps the appearance settings they
 * share. Most public style properties store a value after clamping or defaulting it. They then
 * push the change to each panel through NotifyPanelsChanged and repaint or relayout through
 * UpdateSurface or RefreshLayout; all three stay silent while _initializing is set. The
 * constructor, Dispose, InnerVisualStyle and the BeginInit/EndInit pair raise that flag around
 * bulk changes, and the first EndInit runs a DPI rescale of panel sizes and header height.
 * Collapse-handle images are built lazily from two cached strips and dropped by UnloadImages when
 * their colors or size change.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Text;
using C1.Util.Licensing;
using C1.Util.Localization;
using Controls.Framework;

namespace C1.Win.C1SplitContainer
{
    /// <summary>
    /// A split container control for WinForms.
    /// </summary>
    [ToolboxItem(true)]
    [ToolboxBitmap(typeof(C1SplitContainer), "C1SplitContainer.png")]
    [Designer("C1.Win.C1SplitContainer.Design.SplitContainerDesigner, C1.Win.C1SplitContainer.4.Design")]
    [LicenseProvider(typeof(LicenseProvider))]
    [C1Description("Сontainer for resizable docked panels.")]
    public class C1SplitContainer : XView, ISupportInitialize
    {
        #region Static

        /// <summary>
        /// Runs once per application domain, before the first instance is created or a static
        /// member is used. It wraps the description provider currently registered for object in an
        /// ExtendedTypeDescriptionProvider. Because it is added for typeof(object), it takes part
        /// in type description lookups for object and, through inheritance, for types without a
        /// more specific provider, not only for this control.
        /// </summary>
        static C1SplitContainer()
        {
            var der = TypeDescriptor.GetProvider(typeof(object));
            TypeDescriptor.AddProvider(new ExtendedTypeDescriptionProvider(der), typeof(object));
        }

        #endregion

        #region Fields

        /// <summary>
        /// True while construction, disposal, designer initialization or a visual style change is
        /// in progress. While it is set, OnPaint draws nothing, and RefreshLayout callers,
        /// UpdateSurface and NotifyPanelsChanged skip their work.
        /// </summary>
        private bool _initializing;
        /// <summary>
        /// Set by Initialize so the DPI rescale in EndInit runs at most once per instance, even if
        /// BeginInit/EndInit is called again later.
        /// </summary>
        private bool _fInited;
        /// <summary>
        /// Surface element that performs layout and styling; it is also assigned to base.Element in
        /// the constructor, and every layout or style refresh in this class goes through it.
        /// </summary>
        private SplitSurface _controller;
        private PanelCollection _panels;
        /// <summary>
        /// Created with VisualStyle.Custom and the property name. Its GetValue result is what
        /// OnParentChanged, OnAmbientChangedVisualStyle and ResetVisualStyle apply, and a Custom
        /// result from it means nothing is applied.
        /// </summary>
        private StyleHolder<VisualStyle> _visualStyleHolder;
        private bool _bold = true;
        private bool _lineBelowHeader = true;
        /// <summary>
        /// Color.Empty is a legal value and the default for the border, cue and header colors;
        /// their ShouldSerialize methods write them only when non-empty.
        /// </summary>
        private Color _borderColor = Color.Empty;
        private int _borderWidth = 0;
        private Color _fixedLineColor;
        private Color _collapsingAreaColor;
        /// <summary>
        /// When empty, the arrow strips use FixedLineColor in place of a cue color.
        /// </summary>
        private Color _collapsingCueColor = Color.Empty;
        private string _collapsedToolTip;
        private string _collapsingToolTip;
        private Color _headerBackColor = Color.Empty;
        private Color _headerForeColor = Color.Empty;
        /// <summary>
        /// These initial values (21, 0, 6, 4, 1, 0.5) match the DefaultValue attributes on the
        /// matching properties, which the designer uses to decide what to serialize and what Reset
        /// restores.
        /// </summary>
        private int _headerHeight = 21;
        private int _headerLineWidth = 0;
        private int _headerTextOffset = 6;
        /// <summary>
        /// Selects the large or small template for both arrow strips.
        /// </summary>
        private bool _large;
        private Color _splitterColor;
        private int _splitterWidth = 4;
        private int _fixedLineWidth = 1;
        private Color _splitterMovingColor;
        private double _splitterMovingOpacity = 0.5;
        private bool _useNestedVisualStyle = true;
        private bool _useDefaultVisualStyle = true;
        private bool _useSizingCursor = true;
        /// <summary>
        /// Per-direction frames cut from the two strips below; all ten images are created on first
        /// read and disposed together by UnloadImages.
        /// </summary>
        private Image _leftCollapsed;
        private Image _rightCollapsed;
        private Image _topCollapsed;
        private Image _bottomCollapsed;
        private Image _leftExpanded;
        private Image _rightExpanded;
        private Image _topExpanded;
        private Image _bottomExpanded;
        private Image _vArrowSet;
        private Image _hArrowSet;

        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="C1SplitContainer"/> class.
        /// </summary>
        public C1SplitContainer()
        {
            LicenseValidator.Validate(typeof(C1SplitContainer), this);
            // Raised for the rest of the constructor so the property changes below, and any events
            // they raise, skip layout, repaint and panel notification; it is cleared at the end
            // once the surface exists.
            _initializing = true;

            // Opaque keeps the background from being painted before OnPaint; OnBackColorChanged
            // clears it when a translucent BackColor needs that background. Selectable is off so
            // the container itself does not take focus.
            SetStyle(ControlStyles.ContainerControl, true);
            SetStyle(ControlStyles.Opaque, true);
            SetStyle(ControlStyles.Selectable, false);
            _visualStyleHolder = new StyleHolder<VisualStyle>(this, "VisualStyle", VisualStyle.Custom);

            // Disable absolutely unsupported designer properties
            base.AutoSizeElement = global::Controls.Framework.AutoSizeMode.Text;
            // Written through base because the public overrides of these properties below ignore
            // assignments, so the values set here stay in force for anything set through this
            // class.
            base.BorderStyle = BorderStyle.None;
            base.Padding = Padding.Empty;
            base.ScrollBars = ScrollBars.None;
            base.TabStop = false;
            base.Text = string.Empty;

            // Panels collection
            _panels = new PanelCollection(this);

            // Element style defaults
            _collapsingAreaColor = DefaultColors.DefaultCollapsingAreaColor;
            // Colors that may not be empty start from their defaults here; their setters map
            // Color.Empty back to these same defaults.
            _splitterColor = DefaultColors.DefaultSplitterColor;
            _splitterMovingColor = DefaultColors.DefaultSplitterMovingColor;
            _fixedLineColor = DefaultColors.DefaultFixedLineColor;
            // The ShouldSerialize methods for the two tooltip texts compare against these same
            // default texts.
            _collapsedToolTip = DefaultTexts.PanelCollapsedToolTip;
            _collapsingToolTip = DefaultTexts.PanelCollapsingToolTip;

            // Tool tips support
            ShowToolTips = true;
            // Tooltips start with no gradient, a gray gradient color and the control's font;
            // OnFontChanged keeps the font in step afterwards, and ToolTipGradient reads and
            // writes Gradient directly.
            ToolTip.Gradient = ToolTipHelper.None;
            ToolTip.GradientColor = Color.Gray;
            ToolTip.Font = this.Font;

            // Creating surface object
            _controller = new SplitSurface(this);
            // The surface is created after the panel collection and style defaults are set, and
            // becomes the element the base class works with.
            base.Element = _controller;

            _initializing = false;
        }

        #endregion

        #region Dispose

        /// <summary>
        /// Releases the unmanaged resources used by the control and optionally releases the managed resources.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            // Raised and never cleared, so clearing the panels and any later events during
            // teardown do not trigger layout, repaint or panel notifications.
            _initializing = true;

            // Panels are cleared only on explicit disposal; on the finalizer path (disposing
            // false) managed objects are left alone.
            if (disposing)
                _panels.Clear(true);

            base.Dispose(disposing);
        }

        #endregion

        #region Initialization code

        void ISupportInitialize.BeginInit()
        {
            // Designer-generated code calls BeginInit before assigning properties; the flag defers
            // every refresh until EndInit.
            _initializing = true;
        }

        void ISupportInitialize.EndInit()
        {
            // The DPI rescale runs on the first EndInit only, and before the flag is cleared, so
            // the HeaderHeight it writes does not trigger RefreshLayout; the InvalidateLayout at
            // the end then picks up all deferred changes at once.
            if (!_fInited)
                Initialize();

            _initializing = false;

            _controller.InvalidateLayout();
        }

        #endregion

        #region Public API and properties
        // Section 1: about dialog ////////////////////////////////////////////

        /// <summary>
        /// Shows up the info box.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ShowAboutBox()
        {
            LicenseValidator.ShowAboutBox(this);
        }

        // Section 2. Overriden 'irrelevant' properties ///////////////////////

        /// <summary>
        /// Gets a <see cref="T:System.Windows.Forms.Control.ControlCollection"/> that represents the child controls for this control.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public new Control.ControlCollection Controls { get { return base.Controls;} }

        /// <summary>
        /// Gets or sets a value indicating whether the control can accept data that the user drags onto it.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool AllowDrop
        {
            get
            {
                return base.AllowDrop;
            }
            // The setter discards the value. The same holds for the other overrides in this
            // section except ScrollSize and TextRenderingHint, so these properties keep the base
            // state the constructor set.
            set
            {
            }
        }

        /// <summary>
        /// Gets or sets the image that is displayed on a split container.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override Image BackgroundImage
        {
            get { return base.BackgroundImage; }
            set { }
        }

        /// <summary>
        /// Gets or sets the background image layout as defined in the <see cref="T:System.Windows.Forms.ImageLayout"/> enumeration.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        public override ImageLayout BackgroundImageLayout
        {
            get { return base.BackgroundImageLayout; }
            set { }
        }

        /// <summary>
        /// Gets or sets the border style for the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override BorderStyle BorderStyle
        {
            get { return base.BorderStyle; }
            set { }
        }

        /// <summary>
        /// Gets or sets the padding within the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Localizable(false)]
        [Browsable(false)]
        public new Padding Padding
        {
            get { return base.Padding; }
            set { }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the user can give the focus to this control using the TAB key.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DefaultValue(false)]
        public new bool TabStop
        {
            // Always reports false regardless of any assignment, matching the constructor's
            // base.TabStop = false.
            get { return false; }
            set { }
        }

        /// <summary>
        /// Gets or sets the scrollbars that should be shown.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override ScrollBars ScrollBars
        {
            get { return base.ScrollBars; }
            set { }
        }

        /// <summary>
        /// Gets or sets the scrolling position.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override Point ScrollPosition
        {
            get { return base.ScrollPosition; }
            set { }
        }

        /// <summary>
        /// Gets or sets the scroll size.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override Size ScrollSize
        {
            get { return base.ScrollSize; }
            set
            {
                // Before the window handle exists, the value is dropped rather than stored; after
                // that, it passes through to the base.
                if (IsHandleCreated)
                    base.ScrollSize = value;
            }
        }

        /// <summary>
        /// A value indicating whether the control scrolls its content on mouse tracking.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override bool ScrollTrack
        {
            get { return base.ScrollTrack; }
            set { }
        }

        // Section 3. 'Irrelevant' events /////////////////////////////////////

        /// <summary>
        /// Occurs when the value of the TabStop property changes.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event EventHandler TabStopChanged;

        /// <summary>
        /// Occurs when the <see cref="Padding"/> property changes.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event EventHandler PaddingChanged;

        /// <summary>
        /// Occurs when the value of the <see cref="BackgroundImage"/> property changes.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event EventHandler BackgroundImageChanged;

        /// <summary>
        /// Occurs when the value of the <see cref="BackgroundImageLayout"/> property changes.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event EventHandler BackgroundImageLayoutChanged;

        /// <summary>
        /// Occurs when a new control is added to a control.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event ControlEventHandler ControlAdded;

        /// <summary>
        /// Occurs when a control is removed from a control.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new event ControlEventHandler ControlRemoved;

        #endregion

        #region Overriden events
        
        protected override void OnBackColorChanged(EventArgs e)
        {
            // ControlStyles.Opaque skips background painting, and a BackColor with alpha below 255
            // needs that background, so the style is switched off here.
            if (BackColor.A < 255)
                SetStyle(ControlStyles.Opaque, false);

            base.OnBackColorChanged(e);
            
            // Panels get the change first; then the surface style is invalidated and the control
            // repainted. Both calls do nothing while initializing.
            NotifyPanelsChanged(ChangeKind.BackColor);
            UpdateSurface();
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);

            NotifyPanelsChanged(ChangeKind.ForeColor);
            UpdateSurface();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            // The surface is notified before base raises EnabledChanged, so it has the new state
            // before any EnabledChanged handler runs.
            _controller.OnControlEnabled(Enabled);
            base.OnEnabledChanged(e);
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            // Layout is invalidated only when the control becomes visible; hiding it leaves layout
            // alone.
            if (Visible)
                _controller.InvalidateLayout();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // While initializing, nothing is drawn at all, not even by the base class.
            if (!_initializing)
            {
                base.OnPaint(e);

                // Scans visible panels for anything see-through: a BackColor with alpha below 255,
                // or a tiled background image whose flags include alpha. The first one found ends
                // the method before ValidateRect is reached.
                foreach (C1SplitterPanel panel in _panels)
                {
                    if (!panel.Visible)
                        continue;

                    if (panel.BackColor.A < 255)
                    {
                        return;
                    }
                    Image image = panel.BackgroundImage;
                    if (image != null && (image.Flags & (int)ImageFlags.HasAlpha) != 0 && panel.BackgroundImageLayout == ImageLayout.Tile)
                    {
                        return;
                    }
                }

                // Win32 ValidateRect with a null rectangle marks the whole client area as valid,
                // removing any update region still pending for this window. It is reached only
                // when no visible panel is see-through, which includes the case of no panels at
                // all.
                NativeMethods.ValidateRect(Handle, IntPtr.Zero);
            }
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);

            // Keeps the tooltip font equal to the control font, as set in the constructor.
            ToolTip.Font = this.Font;

            NotifyPanelsChanged(ChangeKind.Font);
            UpdateSurface();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            int w = Width;
            int h = Height;
            // A zero or negative dimension is ignored, so ContentSize keeps the last real size.
            // Example: resizing to 300x0 leaves ContentSize unchanged and skips RefreshLayout.
            if (w > 0 && h > 0)
            {
                _controller.ContentSize.Update(w, h);

                // ContentSize is kept current even while initializing; only the relayout is
                // deferred.
                if (!_initializing)
                    RefreshLayout();
            }
        }

        protected override void OnRightToLeftChanged(EventArgs e)
        {
            base.OnRightToLeftChanged(e);
            // Mirroring changes panel positions, so a full relayout follows unless initialization
            // is in progress.
            if (!_initializing)
                RefreshLayout();
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            // Only a control still following the default style picks up a new style when it is
            // reparented. After an explicit VisualStyle assignment, _useDefaultVisualStyle is
            // false and this does nothing. A Custom value from the holder, or a designer that is
            // not ready, also leaves the style as it is.
            if (!_initializing && _useDefaultVisualStyle)
            {
                VisualStyle defVNext = _visualStyleHolder.GetValue();
                if (defVNext != VisualStyle.Custom && DesignerInitialized)
                    InnerVisualStyle = defVNext;
            }
        }

        #endregion

        #region Internal properties, fields and methods

        /// <summary>
        /// Lazily built strip from which the four Left/Right frames are cut. It passes the small or
        /// large template (by EnlargeCollapsingHandle) to Replace2Colors with FixedLineColor and
        /// the cue color. An empty CollapsingCueColor falls back to FixedLineColor, so both colors
        /// passed are then the same.
        /// </summary>
        private Image VCollapseSet
        {
            get
            {
                if (_vArrowSet == null)
                {
                    var ccue = CollapsingCueColor;
                    if (ccue.IsEmpty)
                        ccue = FixedLineColor;
                    _vArrowSet = ScUtil.Replace2Colors(
                        _large ? DefaultColors.LeftCollapsedV : DefaultColors.LeftCollapsedVSmall,
                        FixedLineColor, ccue);
                }
                return _vArrowSet;
            }
        }

        /// <summary>
        /// Built the same way as VCollapseSet, but from the Top templates; the Top and Bottom
        /// frames are cut from it with ExtractImageV.
        /// </summary>
        private Image HCollapseSet
        {
            get
            {
                if (_hArrowSet == null)
                {
                    var ccue = CollapsingCueColor;
                    if (ccue.IsEmpty)
                        ccue = FixedLineColor;
                    _hArrowSet = ScUtil.Replace2Colors(
                        _large ? DefaultColors.TopCollapsedH : DefaultColors.TopCollapsedHSmall,
                        FixedLineColor, ccue);
                }
                return _hArrowSet;
            }
        }

        /// <summary>
        /// Frames are cut from the strip by index out of four: 0 left collapsed, 1 left expanded, 2
        /// right expanded, 3 right collapsed. Each is cached until UnloadImages clears it.
        /// </summary>
        internal Image LeftCollapsed
        {
            get
            {
                if (_leftCollapsed == null)
                    _leftCollapsed = ScUtil.ExtractImageH(VCollapseSet, 0, 4);
                return _leftCollapsed;
            }
        }

        internal Image LeftExpanded
        {
            get
            {
                if (_leftExpanded == null)
                    _leftExpanded = ScUtil.ExtractImageH(VCollapseSet, 1, 4);
                return _leftExpanded;
            }
        }

        internal Image RightCollapsed
        {
            get
            {
                if (_rightCollapsed == null)
                    _rightCollapsed = ScUtil.ExtractImageH(VCollapseSet, 3, 4);
                return _rightCollapsed;
            }
        }

        internal Image RightExpanded
        {
            get
            {
                if (_rightExpanded == null)
                    _rightExpanded = ScUtil.ExtractImageH(VCollapseSet, 2, 4);
                return _rightExpanded;
            }
        }

        /// <summary>
        /// Same index layout for the other strip: 0 top collapsed, 1 top expanded, 2 bottom
        /// expanded, 3 bottom collapsed.
        /// </summary>
        internal Image TopCollapsed
        {
            get
            {
                if (_topCollapsed == null)
                    _topCollapsed = ScUtil.ExtractImageV(HCollapseSet, 0, 4);
                return _topCollapsed;
            }
        }

        internal Image TopExpanded
        {
            get
            {
                if (_topExpanded == null)
                    _topExpanded = ScUtil.ExtractImageV(HCollapseSet, 1, 4);
                return _topExpanded;
            }
        }

        internal Image BottomCollapsed
        {
            get
            {
                if (_bottomCollapsed == null)
                    _bottomCollapsed = ScUtil.ExtractImageV(HCollapseSet, 3, 4);
                return _bottomCollapsed;
            }
        }

        internal Image BottomExpanded
        {
            get
            {
                if (_bottomExpanded == null)
                    _bottomExpanded = ScUtil.ExtractImageV(HCollapseSet, 2, 4);
                return _bottomExpanded;
            }
        }

        /// <summary>
        /// Disposes and clears both strips and all eight frames so the next property read rebuilds
        /// them from current settings. It must run whenever FixedLineColor, CollapsingCueColor or
        /// EnlargeCollapsingHandle changes, because every cached image depends on them. Anything
        /// holding an image taken from these properties should read it again afterwards, since the
        /// old object has been disposed.
        /// </summary>
        private void UnloadImages()
        {
            if (_vArrowSet != null)
            {
                _vArrowSet.Dispose();
                _vArrowSet = null;
            }

            if (_hArrowSet != null)
            {
                _hArrowSet.Dispose();
                _hArrowSet = null;
            }

            if (_leftCollapsed != null)
            {
                _leftCollapsed.Dispose();
                _leftCollapsed = null;
            }

            if (_leftExpanded != null)
            {
                _leftExpanded.Dispose();
                _leftExpanded = null;
            }

            if (_rightCollapsed != null)
            {
                _rightCollapsed.Dispose();
                _rightCollapsed = null;
            }

            if (_rightExpanded != null)
            {
                _rightExpanded.Dispose();
                _rightExpanded = null;
            }

            if (_topCollapsed != null)
            {
                _topCollapsed.Dispose();
                _topCollapsed = null;
            }

            if (_topExpanded != null)
            {
                _topExpanded.Dispose();
                _topExpanded = null;
            }

            if (_bottomCollapsed != null)
            {
                _bottomCollapsed.Dispose();
                _bottomCollapsed = null;
            }

            if (_bottomExpanded != null)
            {
                _bottomExpanded.Dispose();
                _bottomExpanded = null;
            }
        }

        /// <summary>
        /// Exposes the same guard this control checks, for other classes of the control.
        /// </summary>
        internal bool Initializing
        {
            get
            {
                return _initializing;
            }
        }

        internal bool InDesignMode
        {
            get
            {
                return this.DesignMode;
            }
        }

        /// <summary>
        /// Gives other classes of the control direct access to the surface that does layout and
        /// styling.
        /// </summary>
        internal SplitSurface Surface { get { return _controller; } }

        /// <summary>
        /// Invalidates layout and hands the current client size to the surface. The surface then
        /// applies styles with a temporary Graphics set to the control's own smoothing and text
        /// rendering hint, which the using block disposes. Callers check _initializing themselves;
        /// this method does not.
        /// </summary>
        internal void RefreshLayout()
        {
            _controller.InvalidateLayout();

            _controller.UpdateSize(ClientSize);

            using (var graphics = CreateGraphics())
            {
                graphics.SmoothingMode = SmoothingMode;
                graphics.TextRenderingHint = TextRenderingHint;
                _controller.ApplyStyle(graphics);
            }
        }

        /// <summary>
        /// Invalidate(true) also repaints child controls, so panel contents redraw with the new
        /// style. Nothing happens while initializing.
        /// </summary>
        internal void UpdateSurface()
        {
            if (!_initializing)
            {
                _controller.InvalidateStyle();
                Invalidate(true);
            }
        }

        /// <summary>
        /// False only in design mode when the host returns a DesignerGate whose PrepareDesignMode
        /// reports false. At run time, without a host, or with any other designer, it is true.
        /// PrepareDesignMode is called on every read.
        /// </summary>
        private bool DesignerInitialized
        {
            get
            {
                var site = this.Site;
                if (site != null && site.DesignMode)
                {
                    IDesignerHost host = (IDesignerHost)site.GetService(typeof(IDesignerHost));
                    if (host != null)
                    {
                        var designer = host.GetDesigner(this) as DesignerGate;
                        if (designer != null && !designer.PrepareDesignMode())
                            return false;
                    }
                }
                return true;
            }
        }

        internal VisualStyle InnerVisualStyle
        {
            get
            {
                return StyleStore.GetVisualStyle(this);
            }
            set
            {
                // Custom, an unchanged style, or a disposed control is ignored.
                if (value != VisualStyle.Custom && value != InnerVisualStyle && !IsDisposed)
                {
                    // The previous flag is saved so a call made while already initializing stays
                    // deferred. Only when the flag was clear does the setter clear it again. It
                    // then sends one ChangeKind.All notification and one repaint, instead of one
                    // per property changed inside SetVisualStyle.
                    bool wasInitializing = _initializing;
                    _initializing = true;

                    StyleStore.SetVisualStyle(this, value);

                    if (!wasInitializing)
                    {
                        _initializing = false;
                        NotifyPanelsChanged(ChangeKind.All);
                        UpdateSurface();
                    }
                }
            }
        }

        internal void NotifyPanelsChanged(ChangeKind region)
        {
            // Skipped while initializing or when UpdateNestedContainers is off; otherwise each
            // panel receives the change kind, in collection order.
            if (!_initializing && _useNestedVisualStyle)
                foreach (C1SplitterPanel panel in _panels)
                    panel.ApplySyncedPropertyToNested(region);
        }

        /// <summary>
        /// Rescales panel sizes and header height when the scale from ScUtil.DpiScaleDimensions
        /// differs from that of the nearest ancestor ContainerControl using AutoScaleMode.Dpi.
        /// </summary>
        private void Initialize()
        {
            _fInited = true;
            var srScale = ScUtil.DpiScaleDimensions;
            var pScale = srScale;
            var p = this.Parent;
            // Walks up the parent chain. Non-container parents are passed over, and a container in
            // Dpi mode supplies its AutoScaleDimensions. One in Inherit mode defers further up,
            // and any other mode stops the walk with no scaling. Reaching the top without a Dpi
            // container also means no scaling.
            while (p != null)
            {
                var container = p as ContainerControl;
                p = p.Parent;
                if (container != null)
                {
                    if (container.AutoScaleMode == AutoScaleMode.Dpi)
                    {
                        pScale = container.AutoScaleDimensions;
                        break;
                    }
                    if (container.AutoScaleMode != AutoScaleMode.Inherit)
                        break;
                }
            }

            // Example: a scale of 144 against an ancestor's 96 gives xr = 1.5. A panel 200 wide
            // becomes 300, and a MinWidth of 25 becomes Math.Round(37.5) = 38, because Math.Round
            // rounds halves to the even neighbor.
            if (srScale != pScale)
            {
                double xr = srScale.Width / pScale.Width;
                double yr = srScale.Height / pScale.Height;
                foreach (C1SplitterPanel panel in _panels)
                {
                    panel.Width = (int)Math.Round(panel.Width * xr);
                    panel.Height = (int)Math.Round(panel.Height * yr);

                    panel.MinWidth = (int)Math.Round(panel.MinWidth * xr);
                    panel.MinHeight = (int)Math.Round(panel.MinHeight * yr);
                }
                // When a line sits below the header, that line keeps its width and only the rest
                // of the header is scaled. Example with yr 1.5, HeaderHeight 21, HeaderLineWidth 0
                // and FixedLineWidth 1: lineW = 1, then 21 - 1 = 20, then 20 * 1.5 = 30, then plus
                // 1 gives 31.
                int lineW = HeaderLineWidth;
                if (lineW == 0)
                    lineW = FixedLineWidth;
                int headerH = HeaderHeight;
                if (LineBelowHeader)
                    headerH -= lineW;
                headerH = (int)Math.Round(headerH * yr);
                if (LineBelowHeader)
                    headerH += lineW;
                // Written through the setter, which clamps to 0..100. Because EndInit still has
                // _initializing set at this point, it does not relayout here.
                HeaderHeight = headerH;
            }
        }

        /// <summary>
        /// Gets the collection of panels.
        /// </summary>
        [C1Category("Behavior")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [C1Description("C1SplitContainer.Panels", "The collection of panels.")]
        public PanelCollection Panels
        {
            get
            {
                return _panels;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializePanels()
        {
            // Designer code writes the panel collection only when it has at least one panel.
            return _panels.Count > 0;
        }

        /// <summary>
        /// Gets or sets a value indicating whether changes to the style properties
        /// affect the nested split containers as well.
        /// </summary>
        [DefaultValue(true)]
        [C1Category("Behavior")]
        [C1Description("C1SplitContainer.UpdateNestedContainers", "Indicates whether changes to the style properties affect the nested split containers as well.")]
        public bool UpdateNestedContainers
        {
            get
            {
                return _useNestedVisualStyle;
            }
            set
            {
                // Only switching on pushes settings to nested containers at once. Switching off
                // stops NotifyPanelsChanged from forwarding later changes but does not undo
                // earlier ones.
                if (_useNestedVisualStyle != value)
                {
                    _useNestedVisualStyle = value;
                    if (value && !_initializing)
                        foreach (C1SplitterPanel p in _panels)
                            p.ApplySettingsToNestedContainers();
                }
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the visual style is taken from the parent.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        [DefaultValue(true)]
        public bool UseParentVisualStyle
        {
            get
            {
                // Reads true only when the control is following the default and the current style
                // is not Custom; the setter stores the flag without applying any style.
                return _useDefaultVisualStyle && InnerVisualStyle != VisualStyle.Custom;
            }
            set
            {
                _useDefaultVisualStyle = value;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeVisualStyle()
        {
            // The style is written by the designer only after an explicit assignment, which clears
            // _useDefaultVisualStyle.
            return !_useDefaultVisualStyle;
        }

        /// <summary>
        /// Resets the <see cref="VisualStyle"/> property to its default value.
        /// </summary>
        public void ResetVisualStyle()
        {
            // Order matters: the VisualStyle setter clears _useDefaultVisualStyle, so the flag is
            // set back to true afterwards. If the holder yields Custom, the style is left as it
            // is, but the flag still ends true.
            VisualStyle = _visualStyleHolder.GetValue();
            _useDefaultVisualStyle = true;
        }

        /// <summary>
        /// This API supports the control infrastructure and is not intended to be used directly from your code.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected void OnAmbientChangedVisualStyle()
        {
            // Unlike OnParentChanged, this does not check _useDefaultVisualStyle, so it applies
            // the holder's style even after an explicit VisualStyle assignment, provided it is not
            // Custom and the designer is ready.
            if (!_initializing)
            {
                VisualStyle defVNext = _visualStyleHolder.GetValue();
                if (defVNext != VisualStyle.Custom && DesignerInitialized)
                    InnerVisualStyle = defVNext;
            }
        }

        #endregion

        #region C1 Public properties

        /// <summary>
        /// Gets or sets the visual style for the C1SplitContainer control.
        /// </summary>
        [RefreshProperties(RefreshProperties.Repaint)]
        [C1Description("C1SplitContainer.VisualStyle", "Gets or sets the visual style for the C1SplitContainer control.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [C1Category("Appearance")]
        public VisualStyle VisualStyle
        {
            get
            {
                return InnerVisualStyle;
            }
            set
            {
                // Custom does not change the style, yet it still marks the style as explicitly
                // set. ShouldSerializeVisualStyle then returns true, and OnParentChanged stops
                // applying defaults.
                if (value != VisualStyle.Custom)
                {
                    InnerVisualStyle = value;
                    StyleHolder<VisualStyle>.NotifyChanged(this, "VisualStyle");
                }
                _useDefaultVisualStyle = false;
            }
        }

        /// <summary>
        /// Indicates whether the sizing cursor should appear for splitters instead of the split cursor.
        /// </summary>
        [Localizable(true)]
        [C1Category("Appearance")]
        [DefaultValue(true)]
        [C1Description("C1SplitContainer.UseSizingCursor", "Indicates whether the sizing cursor should appear for splitters instead of the split cursor.")]
        public bool UseSizingCursor
        {
            get
            {
                return _useSizingCursor;
            }
            set
            {
                if (_useSizingCursor != value)
                {
                    _useSizingCursor = value;
                    NotifyPanelsChanged(ChangeKind.UseSizingCursor);
                    UpdateSurface();
                }
            }
        }

        /// <summary>
        /// Specifies the border color of a C1SplitContainer.
        /// </summary>
        [C1Category("Appearance")]
        [Localizable(true)]
        [C1Description("C1SplitContainer.BorderColor", "Specifies the border color of a C1SplitContainer.")]
        public Color BorderColor
        {
            get
            {
                return _borderColor;
            }
            set
            {
                // Empty is allowed and is the default; the border width is handled separately by
                // BorderWidth, which relayouts instead of notifying panels.
                if (_borderColor != value)
                {
                    _borderColor = value;
                    NotifyPanelsChanged(ChangeKind.BorderColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeBorderColor()
        {
            return !BorderColor.IsEmpty;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetBorderColor()
        {
            BorderColor = Color.Empty;
        }

        /// <summary>
        /// The color of a fixed dividing line.
        /// </summary>
        [Localizable(true)]
        [C1Category("Appearance")]
        [C1Description("C1SplitContainer.FixedLineColor", "The color of a fixed dividing line.")]
        [RefreshProperties(RefreshProperties.Repaint)]
        public Color FixedLineColor
        {
            get
            {
                return _fixedLineColor;
            }
            set
            {
                // Empty maps back to the default, so this property never holds Color.Empty. A real
                // change disposes the cached arrow images, since their colors come from this
                // value.
                if (value.IsEmpty)
                    value = DefaultColors.DefaultFixedLineColor;
                if (_fixedLineColor != value)
                {
                    _fixedLineColor = value;
                    UnloadImages();
                    NotifyPanelsChanged(ChangeKind.FixedLineColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeFixedLineColor()
        {
            return FixedLineColor != DefaultColors.DefaultFixedLineColor;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetFixedLineColor()
        {
            FixedLineColor = DefaultColors.DefaultFixedLineColor;
        }

        /// <summary>
        /// The color of the collapsing area.
        /// </summary>
        [C1Category("Appearance")]
        [Localizable(true)]
        [RefreshProperties(RefreshProperties.Repaint)]
        [C1Description("C1SplitContainer.CollapsingAreaColor", "The color of the collapsing area.")]
        public Color CollapsingAreaColor
        {
            get
            {
                return _collapsingAreaColor;
            }
            set
            {
                // Empty maps back to the default. No images are reloaded, because the arrow strips
                // do not use this color.
                if (value.IsEmpty)
                    value = DefaultColors.DefaultCollapsingAreaColor;
                if (_collapsingAreaColor != value)
                {
                    _collapsingAreaColor = value;
                    NotifyPanelsChanged(ChangeKind.CollapsingAreaColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeCollapsingAreaColor()
        {
            return CollapsingAreaColor != DefaultColors.DefaultCollapsingAreaColor;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetCollapsingAreaColor()
        {
            CollapsingAreaColor = DefaultColors.DefaultCollapsingAreaColor;
        }

        /// <summary>
        /// The color of a small triangle drawing on the collapsing handle.
        /// </summary>
        [Localizable(true)]
        [RefreshProperties(RefreshProperties.Repaint)]
        [C1Category("Appearance")]
        [C1Description("C1SplitContainer.CollapsingCueColor", "The color of a small triangle drawing on the collapsing handle.")]
        public Color CollapsingCueColor
        {
            get
            {
                return _collapsingCueColor;
            }
            set
            {
                // Empty is kept and means the arrows use FixedLineColor; any change reloads the
                // arrow images.
                if (_collapsingCueColor != value)
                {
                    _collapsingCueColor = value;
                    UnloadImages();
                    NotifyPanelsChanged(ChangeKind.CollapsingCueColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeCollapsingCueColor()
        {
            return !CollapsingCueColor.IsEmpty;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetCollapsingCueColor()
        {
            CollapsingCueColor = Color.Empty;
        }

        /// <summary>
        /// Indicates whether the large image should appear as the collapsing handle.
        /// </summary>
        [C1Category("Appearance")]
        [DefaultValue(false)]
        [Localizable(true)]
        [C1Description("C1SplitContainer.EnlargeCollapsingHandle", "Indicates whether the large image should appear as the collapsing handle.")]
        public bool EnlargeCollapsingHandle
        {
            get
            {
                return _large;
            }
            set
            {
                // Switching size changes which template the strips come from, so the cached images
                // are dropped before panels are told.
                if (_large != value)
                {
                    _large = value;
                    UnloadImages();
                    NotifyPanelsChanged(ChangeKind.EnlargeCollapsingHandle);
                    UpdateSurface();
                }
            }
        }

        /// <summary>
        /// Tooltip text for the expanding handle of a collapsed panel.
        /// </summary>
        [C1Description("C1SplitContainer.CollapsedToolTip", "Tooltip text for the expanding handle of a collapsed panel.")]
        [C1Category("Behavior")]
        [Localizable(true)]
        public string CollapsedToolTip
        {
            get
            {
                return _collapsedToolTip;
            }
            set
            {
                // Null becomes an empty string, so the getter never returns null. Only panels are
                // notified; the control is not repainted. An empty text differs from the default
                // and is therefore serialized.
                if (value == null)
                    value = string.Empty;
                if (_collapsedToolTip != value)
                {
                    _collapsedToolTip = value;
                    NotifyPanelsChanged(ChangeKind.CollapsedToolTip);
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeCollapsedToolTip()
        {
            return CollapsedToolTip != DefaultTexts.PanelCollapsedToolTip;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetCollapsedToolTip()
        {
            CollapsedToolTip = DefaultTexts.PanelCollapsedToolTip;
        }

        /// <summary>
        /// Tooltip text for the collapsing handle of an expanded panel.
        /// </summary>
        [C1Category("Behavior")]
        [Localizable(true)]
        [C1Description("C1SplitContainer.CollapsingToolTip", "Tooltip text for the collapsing handle of an expanded panel.")]
        public string CollapsingToolTip
        {
            get
            {
                return _collapsingToolTip;
            }
            set
            {
                // Same null-to-empty rule and panel-only notification as CollapsedToolTip.
                if (value == null)
                    value = string.Empty;
                if (_collapsingToolTip != value)
                {
                    _collapsingToolTip = value;
                    NotifyPanelsChanged(ChangeKind.CollapsingToolTip);
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeCollapsingToolTip()
        {
            return CollapsingToolTip != DefaultTexts.PanelCollapsingToolTip;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetCollapsingToolTip()
        {
            CollapsingToolTip = DefaultTexts.PanelCollapsingToolTip;
        }

        /// <summary>
        /// The background color of a C1SplitterPanel header.
        /// </summary>
        [C1Description("C1SplitContainer.HeaderBackColor", "The background color of a C1SplitterPanel header.")]
        [C1Category("Appearance")]
        [Localizable(true)]
        public Color HeaderBackColor
        {
            get
            {
                return _headerBackColor;
            }
            set
            {
                // Empty is allowed and is the default, as for HeaderForeColor below.
                if (_headerBackColor != value)
                {
                    _headerBackColor = value;
                    NotifyPanelsChanged(ChangeKind.HeaderBackColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeHeaderBackColor()
        {
            return !HeaderBackColor.IsEmpty;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetHeaderBackColor()
        {
            HeaderBackColor = Color.Empty;
        }

        /// <summary>
        /// The foreground color of a C1SplitterPanel header.
        /// </summary>
        [C1Description("C1SplitContainer.HeaderForeColor", "The foreground color of a C1SplitterPanel header.")]
        [C1Category("Appearance")]
        [Localizable(true)]
        public Color HeaderForeColor
        {
            get
            {
                return _headerForeColor;
            }
            set
            {
                if (_headerForeColor != value)
                {
                    _headerForeColor = value;
                    NotifyPanelsChanged(ChangeKind.HeaderForeColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeHeaderForeColor()
        {
            return !HeaderForeColor.IsEmpty;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetHeaderForeColor()
        {
            HeaderForeColor = Color.Empty;
        }

        /// <summary>
        /// The color of a splitter element.
        /// </summary>
        [C1Description("C1SplitContainer.SplitterColor", "The color of a splitter element.")]
        [Localizable(true)]
        [C1Category("Appearance")]
        [RefreshProperties(RefreshProperties.Repaint)]
        public Color SplitterColor
        {
            get
            {
                return _splitterColor;
            }
            set
            {
                // Empty maps back to the default, so this property never holds Color.Empty.
                if (value.IsEmpty)
                    value = DefaultColors.DefaultSplitterColor;
                if (_splitterColor != value)
                {
                    _splitterColor = value;
                    NotifyPanelsChanged(ChangeKind.SplitterColor);
                    UpdateSurface();
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeSplitterColor()
        {
            return SplitterColor != DefaultColors.DefaultSplitterColor;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetSplitterColor()
        {
            SplitterColor = DefaultColors.DefaultSplitterColor;
        }

        /// <summary>
        /// The color of a splitter being moved by the user.
        /// </summary>
        [C1Description("C1SplitContainer.SplitterMovingColor", "The color of a splitter being moved by the user.")]
        [Localizable(true)]
        [C1Category("Appearance")]
        public Color SplitterMovingColor
        {
            get
            {
                return _splitterMovingColor;
            }
            set
            {
                if (value.IsEmpty)
                    value = DefaultColors.DefaultSplitterMovingColor;
                // Empty maps back to the default. Panels are notified, but unlike SplitterColor
                // the surface is not invalidated.
                if (_splitterMovingColor != value)
                {
                    _splitterMovingColor = value;
                    NotifyPanelsChanged(ChangeKind.SplitterMovingColor);
                }
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeSplitterMovingColor()
        {
            return SplitterMovingColor != DefaultColors.DefaultSplitterMovingColor;
        }

        /// <summary>
        /// This method is provided for the Microsoft&apos;s design-time
        /// support infrastructure and it is not intended to be called from your code.
        /// </summary>
        public void ResetSplitterMovingColor()
        {
            SplitterMovingColor = DefaultColors.DefaultSplitterMovingColor;
        }

        /// <summary>
        /// The opacity level of a splitter being moved by the user.
        /// </summary>
        [Localizable(true)]
        [DefaultValue(0.5)]
        [TypeConverter(typeof(OpacityConverter))]
        [C1Description("C1SplitContainer.SplitterMovingOpacity", "The opacity level of a splitter being moved by the user.")]
        [C1Category("Appearance")]
        public double SplitterMovingOpacity
        {
            get
            {
                return _splitterMovingOpacity;
            }
            set
            {
                // Clamped into 0..1 before comparing: 1.7 is stored as 1 and -0.2 as 0, so
                // out-of-range input never raises an error.
                if (value < 0)
                    value = 0;
                if (value > 1)
                    value = 1;
                if (_splitterMovingOpacity != value)
                {
                    _splitterMovingOpacity = value;
                    NotifyPanelsChanged(ChangeKind.SplitterMovingOpacity);
                }
            }
        }

        /// <summary>
        /// Specifies the border width of the split container.
        /// </summary>
        [DefaultValue(0)]
        [C1Description("C1SplitContainer.BorderWidth", "Specifies the border width of the split container.")]
        [C1Category("Layout")]
        [Localizable(true)]
        public int BorderWidth
        {
            get
            {
                return _borderWidth;
            }
            set
            {
                // Clamped to 0..20. A change triggers a relayout, not a panel notification, and
                // nothing is refreshed while initializing.
                if (value < 0)
                    value = 0;
                if (value > 20)
                    value = 20;
                if (_borderWidth != value)
                {
                    _borderWidth = value;
                    if (!_initializing)
                        RefreshLayout();
                }
            }
        }

        /// <summary>
        /// Indicates whether the panel headers use a bold font.
        /// </summary>
        [DefaultValue(true)]
        [C1Category("Appearance")]
        [Localizable(true)]
        [C1Description("C1SplitContainer.BoldHeaderFont", "Indicates whether the panel headers use a bold font.")]
        public bool BoldHeaderFont
        {
            get
            {
                return _bold;
            }
            set
            {
                if (_bold != value)
                {
                    _bold = value;
                    NotifyPanelsChanged(ChangeKind.BoldHeaderFont);
                    UpdateSurface();
                }
            }
        }

        /// <summary>
        /// Indicates whether a horizontal line should appear below panel headers.
        /// </summary>
        [DefaultValue(true)]
        [Localizable(true)]
        [C1Category("Appearance")]
        [C1Description("C1SplitContainer.LineBelowHeader", "Indicates whether a horizontal line should appear below panel headers.")]
        public bool LineBelowHeader
        {
            get
            {
                return _lineBelowHeader;
            }
            set
            {
                if (_lineBelowHeader != value)
                {
                    _lineBelowHeader = value;
                    NotifyPanelsChanged(ChangeKind.LineBelowHeader);
                    UpdateSurface();
                }
            }
        }

        /// <summary>
        /// Specifies the width of a horizontal line that appears below panel headers.
        /// </summary>
        [DefaultValue(0)]
        [C1Description("C1SplitContainer.HeaderLineWidth", "Specifies the width of a horizontal line that appears below panel headers.")]
        [C1Category("Layout")]
        [Localizable(true)]
        public int HeaderLineWidth
        {
            get { return _headerLineWidth; }
            set
            {
                if (value < 0)
                    value = 0;
                if (value > 20)
                    value = 20;
                // Panels are told even during initialization, since NotifyPanelsChanged checks the
                // flag itself. A repaint is requested only when the line below headers is shown.
                // Initialize treats 0 here as "use FixedLineWidth".
                if (_headerLineWidth != value)
                {
                    _headerLineWidth = value;
                    NotifyPanelsChanged(ChangeKind.HeaderLineWidth);
                    if (_lineBelowHeader)
                        UpdateSurface();
                }
            }
        }

        /// <summary>
        /// Specifies the width of a splitter element.
        /// </summary>
        [Localizable(true)]
        [C1Description("C1SplitContainer.SplitterWidth", "Specifies the width of a splitter element.")]
        [C1Category("Layout")]
        [DefaultValue(4)]
        public int SplitterWidth
        {
            get
            {
                return _splitterWidth;
            }
            set
            {
                // Clamped to 0..50, so 80 becomes 50. The relayout comes before panels are told.
                // While initializing, both are skipped, and the stored value takes effect at the
                // EndInit layout.
                if (value < 0)
                    value = 0;
                if (value > 50)
                    value = 50;
                if (_splitterWidth != value)
                {
                    _splitterWidth = value;
                    if (!_initializing)
                    {
                        RefreshLayout();
                        NotifyPanelsChanged(ChangeKind.SplitterWidth);
                    }
                }
            }
        }

        /// <summary>
        /// Specifies the width of a fixed dividing line.
        /// </summary>
        [Localizable(true)]
        [DefaultValue(1)]
        [C1Category("Layout")]
        [C1Description("C1SplitContainer.FixedLineWidth", "Specifies the width of a fixed dividing line.")]
        public int FixedLineWidth
        {
            get
            {
                return _fixedLineWidth;
            }
            set
            {
                // Same 0..50 clamp and refresh order as SplitterWidth; this width also stands in
                // for the header line width in Initialize when HeaderLineWidth is 0.
                if (value < 0)
                    value = 0;
                if (value > 50)
                    value = 50;
                if (_fixedLineWidth != value)
                {
                    _fixedLineWidth = value;
                    if (!_initializing)
                    {
                        RefreshLayout();
                        NotifyPanelsChanged(ChangeKind.FixedLineWidth);
                    }
                }
            }
        }

        /// <summary>
        /// Specifies the height of the C1SplitterPanel header.
        /// </summary>
        [C1Description("C1SplitContainer.HeaderHeight", "Specifies the height of the C1SplitterPanel header.")]
        [C1Category("Layout")]
        [DefaultValue(21)]
        [Localizable(true)]
        public int HeaderHeight
        {
            get
            {
                return _headerHeight;
            }
            set
            {
                // Clamped to 0..100, so 200 becomes 100. Initialize also writes here after
                // rescaling.
                if (value < 0)
                    value = 0;
                if (value > 100)
                    value = 100;
                if (_headerHeight != value)
                {
                    _headerHeight = value;
                    if (!_initializing)
                    {
                        RefreshLayout();
                        NotifyPanelsChanged(ChangeKind.HeaderHeight);
                    }
                }
            }
        }

        /// <summary>
        /// Specifies the offset value (in pixels) of the panel caption text.
        /// </summary>
        [Localizable(true)]
        [C1Description("C1SplitContainer.HeaderTextOffset", "Specifies the offset value (in pixels) of the panel caption text.")]
        [C1Category("Layout")]
        [DefaultValue(6)]
        public int HeaderTextOffset
        {
            get
            {
                return _headerTextOffset;
            }
            set
            {
                // Clamped to 0..100, with the same relayout-then-notify order and initialization
                // guard as HeaderHeight.
                if (value < 0)
                    value = 0;
                if (value > 100)
                    value = 100;
                if (_headerTextOffset != value)
                {
                    _headerTextOffset = value;
                    if (!_initializing)
                    {
                        RefreshLayout();
                        NotifyPanelsChanged(ChangeKind.HeaderTextOffset);
                    }
                }
            }
        }

        /// <summary>
        /// Specifies a background gradient for the tooltips.
        /// </summary>
        [DefaultValue(ToolTipGradient.None)]
        [RefreshProperties(RefreshProperties.Repaint)]
        [C1Category("Appearance")]
        [C1Description("C1SplitContainer.ToolTipGradient", "Specifies a background gradient for the tooltips.")]
        public ToolTipGradient ToolTipGradient
        {
            get
            {
                // The tooltip stores a ToolTipHelper value, and the casts keep the numeric value.
                // Reading and writing match only as far as the two enums agree by value, as
                // ToolTipGradient.None, the default, and the constructor's ToolTipHelper.None are
                // meant to.
                return (ToolTipGradient)ToolTip.Gradient;
            }
            set
            {
                if (this.ToolTipGradient != value)
                {
                    ToolTip.Gradient = (ToolTipHelper)value;
                    NotifyPanelsChanged(ChangeKind.ToolTipGradient);
                }
            }
        }
        #endregion

        #region Not supported properties

        /// <summary>
        /// Gets or sets the text rendering mode for the control.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public new TextRenderingHint TextRenderingHint
        {
            // Hidden from the designer but still passes through to the base; RefreshLayout copies
            // it into the Graphics used to apply styles.
            get
            {
                return base.TextRenderingHint;
            }
            set
            {
                base.TextRenderingHint = value;
            }
        }

        #endregion

        #region Control default size

        protected override System.Drawing.Size DefaultSize
        {
            get
            {
                // Size in pixels used when no size is given, for example when the control is first
                // created on a form.
                return new System.Drawing.Size(300, 200);
            }
        }

        #endregion
    }
}
