using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Layout;
using System.Security;
using System.Security.Permissions;
using C1.Util.Localization;

namespace C1.Win.C1SplitContainer
{
	#region C1SplitterPanel

	/// <summary>
	/// The control represents panel of C1SplitContainer. It serves mainly
	/// as a container for other controls. It isn't intended to be used it
	/// as an indenpendent control - it cannot exist outside a C1SplitContainer.
	/// </summary>
	[Designer("C1.Win.C1SplitContainer.Design.SplitterPanelDesigner, C1.Win.C1SplitContainer.4.Design")]
	[ToolboxItem(false)]
	public class C1SplitterPanel : ScrollableControl
	{
		#region Fields

		private n _panelHost;
		private C1SplitContainer _ownerSplitContainer;
		private BorderStyle _borderStyle = BorderStyle.None;
		private Color _borderColor = Color.Empty;
		private int _borderWidth;
		private bool _collapsible;
		private string _collapsedToolTip = string.Empty;
		private string _collapsingToolTip = string.Empty;
		private PanelDockStyle _dock = PanelDockStyle.Top;
		private Color _headerBackColor = Color.Empty;
		private Color _headerForeColor = Color.Empty;
		private Color _headerLineColor = Color.Empty;
		private PanelTextAlign _headerTextAlign;
		private double _sizeRatio = 50.0f;
		private bool _keepRelativeSize = true;
		private int _freeSpace;
		private int _sizeDelta;
		private int _lastFullSize;
		private int _innerSize;
		private int _height = 100;
		private int _width = 200;
		private int _minHeight = 40;
		private int _minWidth = 40;
		private bool _hasCaption;
		private bool _resizable = true;
		private bool _opaqueResize = false;
		private bool inResizeHeightCheck;

		#endregion

		#region Public Interface

		/// <summary>
		/// Creates an instance of C1SplitterPanel class.
		/// </summary>
		public C1SplitterPanel()
		{
			_panelHost = new n(this);
			
			// The panel itself never takes focus.
			SetStyle(ControlStyles.Selectable, false);
			// Allows a back color with alpha below 255, which OnPaintBackground takes into
			// account.
			SetStyle(ControlStyles.SupportsTransparentBackColor, true);

			Padding = DefaultPadding;
			Text = string.Empty;
			// Tab stop is turned off on the base control; the TabStop property below always
			// reports false.
			base.TabStop = false;
		}

		/// <summary>
		/// If the panel is disposed, it automatically removes itself from its owner's
		/// panel collection.
		/// </summary>
		/// <param name="disposing">Whether disposing is in progress (true) or finalizing is in progress (false).</param>
		protected override void Dispose(bool disposing)
		{
			// A disposed panel is removed from its owner's panel collection. Clearing the owner
			// afterwards makes Initializing true, so later property changes no longer reach the
			// owner.
			if (disposing && _ownerSplitContainer != null)
			{
				PanelCollection coll = _ownerSplitContainer.Panels;
				if (coll != null && coll.Count > 0)
				{
					coll.Remove(this);
				}
				_ownerSplitContainer = null;
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Gets a value representing the owner C1SplitContainer.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public C1SplitContainer SplitContainer
		{
			get
			{
				return _ownerSplitContainer;
			}
		}

		/// <summary>
		/// Gets or sets a value that specifies the border style of C1SplitterPanel.
		/// </summary>
		[DefaultValue(BorderStyle.None)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		[Browsable(false)]
		public BorderStyle BorderStyle
		{
			get
			{
				return _borderStyle;
			}
			set
			{
				if (_borderStyle != value)
				{
					_borderStyle = value;
					// UpdateStyles re-reads CreateParams, so the new border bits reach an existing
					// window handle.
					UpdateStyles();
				}
			}
		}

		/// <summary>
		/// Gets or sets the border color of this panel.
		/// </summary>
		[Localizable(true)]
		[C1Description("C1SplitterPanel.BorderColor", "Specifies the border color of a C1SplitterPanel.")]
		[LocCategory("Appearance")]
		public Color BorderColor
		{
			get
			{
				return _borderColor;
			}
			set
			{
				if (_borderColor != value)
				{
					_borderColor = value;
					// A new color is only visible when a border is drawn, so a width of 0 needs no
					// repaint.
					if (_borderWidth > 0)
					{
						Invalidate();
					}
				}
			}
		}

		/// <summary>
		/// An empty border color inherits the owner's FixedLineColor.
		/// </summary>
		internal Color GetEffectiveBorderColor()
		{
			Color c = _borderColor;
			if (c.IsEmpty && _ownerSplitContainer != null)
			{
				c = _ownerSplitContainer.FixedLineColor;
			}
			return c;
		}

		/// <summary>
		/// Indicates whether the BorderColor property should be persisted.
		/// </summary>
		/// <returns>True if the value of the BorderColor property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeBorderColor()
		{
			return (BorderColor != Color.Empty);
		}
		/// <summary>
		/// Resets the BorderColor property to its default value.
		/// </summary>
		public void ResetBorderColor()
		{
			BorderColor = Color.Empty;
		}

		/// <summary>
		/// Gets or sets the border width of this panel.
		/// </summary>
		[Localizable(true)]
		[DefaultValue(0)]
		[C1Description("C1SplitterPanel.BorderWidth", "Specifies the border width of a C1SplitterPanel.")]
		[LocCategory("Layout")]
		public int BorderWidth
		{
			get
			{
				return _borderWidth;
			}
			set
			{
				// The width is clamped to 0..20. For example, -3 becomes 0 and 25 becomes 20.
				if (value < 0)
				{
					value = 0;
				}
				if (value > 20)
				{
					value = 20;
				}
				if (_borderWidth != value)
				{
					_borderWidth = value;
					Changed();
				}
			}
		}

		/// <summary>
		/// Gets or sets the Padding of this panel.
		/// </summary>
		[C1Description("C1SplitterPanel.Padding", "The interior spacing of the C1SplitterPanel.")]
		[Localizable(true)]
		[LocCategory("Layout")]
		public new Padding Padding
		{
			get
			{
				return base.Padding;
			}
			set
			{
				base.Padding = value;
			}
		}

		/// <summary>
		/// Indicates whether the Padding property should be persisted.
		/// </summary>
		/// <returns>True if the value of the Padding property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializePadding()
		{
			return (Padding != DefaultPadding);
		}
		/// <summary>
		/// Resets the Padding property to its default value.
		/// </summary>
		public void ResetPadding()
		{
			Padding = DefaultPadding;
		}


		/// <summary>
		/// Gets or sets a value that specifies whether this panel can be collapsed.
		/// </summary>
		[DefaultValue(false)]
		[C1Description("C1SplitterPanel.Collapsible", "Indicates whether the panel can be collapsed.")]
		[LocCategory("Behavior")]
		public bool Collapsible
		{
			get
			{
				return _collapsible;
			}
			set
			{
				if (_collapsible != value)
				{
					_collapsible = value;
					Changed();
				}
			}
		}

		/// <summary>
		/// Gets or sets the tooltip text that gets displayed over the part of the C1SplitContainer
		/// territory, which gets vacant when the panel is collapsed.
		/// </summary>
		[DefaultValue("")]
		[C1Description("C1SplitterPanel.CollapsedToolTip", "Tooltip text for the expanding handle of the panel in collapsed state.")]
		[Localizable(true)]
		[LocCategory("Behavior")]
		public string CollapsedToolTip
		{
			get
			{
				return _collapsedToolTip;
			}
			set
			{
				// A null value is stored as an empty string, so the getter never returns null.
				if (value == null)
				{
					value = string.Empty;
				}
				_collapsedToolTip = value;
			}
		}

		/// <summary>
		/// Gets or sets the tooltip text that gets displayed over collapsing
		/// handle of the (expanded) panel.
		/// </summary>
		[DefaultValue("")]
		[C1Description("C1SplitterPanel.CollapsingToolTip", "Tooltip text for the collapsing handle of the expanded panel.")]
		[Localizable(true)]
		[LocCategory("Behavior")]
		public string CollapsingToolTip
		{
			get
			{
				return _collapsingToolTip;
			}
			set
			{
				// A null value is stored as an empty string.
				if (value == null)
				{
					value = string.Empty;
				}
				_collapsingToolTip = value;
			}
		}

		/// <summary>
		/// Gets or sets a value that controls whether the panel should be
		/// resized while dragging the splitter, or resized when a user stops
		/// moving the spliter.
		/// </summary>
		[Localizable(true)]
		[DefaultValue(false)]
		[C1Description("C1SplitterPanel.ResizeWhileDragging", "Indicates whether the panel should be resized while the user is dragging the splitter.")]
		[LocCategory("Behavior")]
		public bool ResizeWhileDragging
		{
			get
			{
				return _opaqueResize;
			}
			set
			{
				_opaqueResize = value;
			}
		}

		/// <summary>
		/// Gets or sets a value that specifies which border of the owner
		/// C1SplitContainer should the C1SplitterPanel be docked to.
		/// </summary>
		[C1Description("C1SplitterPanel.Dock", "Specifies which panel border is docked to its parent C1SplitContainer.")]
		[Localizable(true)]
		[DefaultValue(PanelDockStyle.Top)]
		[LocCategory("Layout")]
		public PanelDockStyle Dock
		{
			get
			{
				return _dock;
			}
			set
			{
				if (_dock != value)
				{
					_dock = value;
					// DockChanged is raised before the owner re-lays out the panels.
					OnDockChanged(EventArgs.Empty);
					Changed();
				}
			}
		}

		/// <summary>
		/// Gets or sets the size of the panel as a percentage of the whole remaining area.
		/// </summary>
		[C1Description("C1SplitterPanel.SizeRatio", "Specifies the size of a panel as percentage of the whole remaining area.")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[Localizable(true)]
		[LocCategory("Layout")]
		public double SizeRatio
		{
			get
			{
				return _sizeRatio;
			}
			set
			{
				// The ratio is clamped to 0..100. Because of this, a stored -1 can never equal an
				// incoming value.
				if (value < 0.0f)
					value = 0.0f;
				if (value > 100.0f)
					value = 100.0f;

				// Rounding to three decimals keeps the stored ratio stable across pixel
				// round-trips. For example, 33.33333 is stored as 33.333, so a tiny floating
				// difference does not count as a change.
				value = System.Math.Round(value, 3);

				if (_sizeRatio != value)
				{
					_sizeRatio = value;
					if (!Initializing)
					{
						if (!inResizeHeightCheck && _lastFullSize > 0)
						{
							// The flag guards against re-entry. The Height and Width setters write
							// SizeRatio back, and this setter writes Height or Width, so without
							// it the two setters would call each other in a loop. It is cleared
							// only after the size assignment returns.
							inResizeHeightCheck = true;
							// Converts the percentage into pixels of the last full size. For
							// example, a ratio of 25 with _lastFullSize 600 gives Round(25 * 600 *
							// 0.01) = 150.
							int size = (int)System.Math.Round((value * _lastFullSize) * 0.01);
							if (TopBottomDocked)
								Height = size;
							else
								Width = size;
							inResizeHeightCheck = false;
						}
						// In relative mode the layout refresh is requested here. In absolute mode
						// the Height or Width setter requests it, so only one of the two setters
						// ever triggers a refresh.
						if (_keepRelativeSize)
						{
							Changed();
						}
					}
				}
			}
		}

		/// <summary>
		/// Indicates whether the SizeRatio property should be persisted.
		/// </summary>
		/// <returns>True if the value of the SizeRatio property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeSizeRatio()
		{
			// The default ratio is 50 percent.
			return (_sizeRatio != 50.0f);
		}
		/// <summary>
		/// Resets the SizeRatio property to its default value.
		/// </summary>
		public void ResetSizeRatio()
		{
			SizeRatio = 50.0f;
		}

		/// <summary>
		/// Gets or sets a value that controls whether the panel should keep
		/// its relative size when it's owner container gets resized by a user.
		/// </summary>
		[DefaultValue(true)]
		[C1Description("C1SplitterPanel.KeepRelativeSize", "Indicates whether the panel tries to keep its relative size when the owner container is resized.")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[LocCategory("Layout")]
		public bool KeepRelativeSize
		{
			get
			{
				return _keepRelativeSize;
			}
			set
			{
				if (_keepRelativeSize != value)
				{
					// While the owner is initializing, only the flag is stored and no size
					// conversion happens.
					if (Initializing)
					{
						_keepRelativeSize = value;
						return;
					}
					if (value)
					{
						// The current ratio is captured before the flag changes so that it can be
						// re-applied below.
						double oldSizeRatio = SizeRatio;
						_keepRelativeSize = true;
						// invalidate the stored ratio, so the setter below applies it again.
						_sizeRatio = -1;
						// Re-applying the ratio recomputes the pixel size from _lastFullSize.
						// Because _keepRelativeSize is already true, it also requests layout.
						this.SizeRatio = oldSizeRatio;
					}
					else
					{
						// keep the current size as the absolute size
						if (TopBottomDocked)
						{
							// Height must be read before the flag flips. While relative sizing is
							// on, the getter returns the host-computed value and not the stored
							// _height.
							int oldWidth = this.Height;
							_keepRelativeSize = false;
							// invalidate the absolute Height, so above value would be used.
							_height = -1;
							// With _keepRelativeSize now false, this assignment clamps to
							// MinHeight and requests layout through the absolute path.
							this.Height = oldWidth;
						}
						else
						{
							// Width is read before the flag flips, for the same reason as Height
							// above.
							int oldWidth = this.Width;
							_keepRelativeSize = false;
							// invalidate the absolute Width, so above value would be used.
							_width = -1;
							this.Width = oldWidth;
						}
					}
				}
			}
		}


		/// <summary>
		/// Gets or sets a value that specifies if this panel can be resized via a splitter.
		/// </summary>
		[C1Description("C1SplitterPanel.Resizable", "Indicates whether the panel can be resized with a splitter.")]
		[DefaultValue(true)]
		[LocCategory("Behavior")]
		public bool Resizable
		{
			get
			{
				return _resizable;
			}
			set
			{
				if (_resizable != value)
				{
					_resizable = value;
					Changed();
				}
			}
		}


		/// <summary>
		/// Gets or sets the current height of the panel.
		/// </summary>
		[Browsable(true)]
		[C1Description("C1SplitterPanel.Height", "Specifies the height of the panel.")]
		[Localizable(true)]
		[LocCategory("Layout")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public new int Height
		{
			get
			{
				// The panel is sized vertically only when it is docked top or bottom. With
				// relative sizing and a known full size, the value is computed by the host and the
				// stored _height is ignored.
				if (TopBottomDocked)
				{
					if (_keepRelativeSize && _lastFullSize > 0)
					{
						return _panelHost.GetOptimalHeight();
					}
					else
					{
						return _height;
					}
				}
				return _height;
			}
			set
			{
				// Negative values become 0. The minimum is enforced only after initialization, so
				// a persisted height below MinHeight loads unchanged.
				if (value < 0)
					value = 0;
				if (value < _minHeight && !this.Initializing)
					value = _minHeight;

				// An unchanged value skips both the ratio update and the layout refresh.
				if (_height != value)
				{
					_height = value;
					if (!Initializing && TopBottomDocked)
					{
						if (!inResizeHeightCheck && _lastFullSize > 0)
						{
							inResizeHeightCheck = true;
							// Converts pixels back into a percentage. For example, 150 * 100 / 600
							// = 25. The SizeRatio setter then clamps and rounds that value.
							this.SizeRatio = ((double)value * 100.0) / (double)_lastFullSize;
							inResizeHeightCheck = false;
						}
						
						// In relative mode the SizeRatio setter above has already requested
						// layout, so only absolute sizing asks for it here.
						if (!_keepRelativeSize)
						{
							Changed();
						}
					}
				}
			}
		}

		/// <summary>
		/// Indicates whether the Height property should be persisted.
		/// </summary>
		/// <returns>True if the value of the Height property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeHeight()
		{
			// Height is always persisted when the panel is docked top or bottom, even at the
			// default 100, because it is then the sizing dimension.
			return (_height != 100 || TopBottomDocked);
		}
		/// <summary>
		/// Resets the Height property to its default value.
		/// </summary>
		public void ResetHeight()
		{
			Height = 100;
		}

		/// <summary>
		/// Gets or sets the current width of the C1SplitterPanel.
		/// </summary>
		[Localizable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		[LocCategory("Layout")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[Browsable(true)]
		[C1Description("C1SplitterPanel.Width", "Specifies the width of the panel.")]
		public new int Width
		{
			get
			{
				// For left/right docking with relative sizing and a known full size, the width
				// comes from the host and not from _width.
				if (LeftRightDocked)
				{
					if (_keepRelativeSize && _lastFullSize > 0)
					{
						return _panelHost.GetOptimalWidth();
					}
					else
					{
						return _width;
					}
				}
				return _width;
			}
			set
			{
				// Negative values become 0. MinWidth is enforced only after initialization.
				if (value < 0)
					value = 0;
				if (value < _minWidth && !this.Initializing)
					value = _minWidth;

				if (_width != value)
				{
					_width = value;
					if (!Initializing && LeftRightDocked)
					{
						if (!inResizeHeightCheck && _lastFullSize > 0)
						{
							inResizeHeightCheck = true;
							this.SizeRatio = ((double)value * 100.0) / (double)_lastFullSize;
							inResizeHeightCheck = false;
						}

						if (!_keepRelativeSize)
						{
							Changed();
						}
					}
				}
			}
		}

		/// <summary>
		/// Indicates whether the Width property should be persisted.
		/// </summary>
		/// <returns>True if the value of the Width property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeWidth()
		{
			// Width is always persisted when the panel is docked left or right, even at the
			// default 200.
			return (_width != 200 || LeftRightDocked);
		}
		/// <summary>
		/// Resets the Width property to its default value.
		/// </summary>
		public void ResetWidth()
		{
			Width = 200;
		}

		/// <summary>
		/// Gets or sets the minimum height of the panel.
		/// </summary>
		[C1Description("C1SplitterPanel.MinHeight", "Specifies the minimum height of the panel.")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[DefaultValue(40)]
		[Localizable(true)]
		[LocCategory("Layout")]
		public int MinHeight
		{
			get
			{
				return _minHeight;
			}
			set
			{
				// A negative minimum is stored as 0.
				_minHeight = System.Math.Max(0, value);
				if (Height < _minHeight)
				{
					// When relative sizing drives the height of a top/bottom panel, the setter is
					// not used, because it would rewrite the ratio. A layout pass is requested
					// instead.
					if (!_keepRelativeSize || LeftRightDocked)
					{
						this.Height = _minHeight;
					}
					else
						Changed();
				}
			}
		}

		/// <summary>
		/// Gets or sets the minimum width of the panel.
		/// </summary>
		[C1Description("C1SplitterPanel.MinWidth", "Specifies the minimum width of the panel.")]
		[Localizable(true)]
		[LocCategory("Layout")]
		[RefreshProperties(RefreshProperties.Repaint)]
		[DefaultValue(40)]
		public int MinWidth
		{
			get
			{
				return _minWidth;
			}
			set
			{
				_minWidth = System.Math.Max(0, value);
				if (Width < _minWidth)
				{
					// When relative sizing drives the width of a left/right panel, layout is
					// requested instead of overwriting the width and its ratio.
					if (!_keepRelativeSize || TopBottomDocked)
					{
						this.Width = _minWidth;
					}
					else
						Changed();
				}
			}
		}

		/// <summary>
		/// Gets or sets the text associated with this panel.
		/// </summary>
		[Bindable(true)]
		[DefaultValue("")]
		[LocCategory("Appearance")]
		[Browsable(true)]
		[Localizable(true)]
		[C1Description("C1SplitterPanel.Text", "Specifies the panel caption.")]
		public override string Text
		{
			get
			{
				return base.Text;
			}
			set
			{
				// A null value is stored as an empty string.
				if (value == null)
					value = string.Empty;

				string oldText = Text;
				if (oldText != value)
				{
					base.Text = value;
					bool oldHasCaption = _hasCaption;
					// Gaining or losing a caption changes the header space and needs layout. A
					// change between two non-empty captions only needs a repaint.
					_hasCaption = value.Length > 0;
					if (oldHasCaption != _hasCaption)
						Changed();
					else
						Invalidate();
				}
			}
		}


		/// <summary>
		/// Gets or sets a background color of the panel header.
		/// </summary>
		[Localizable(true)]
		[LocCategory("Appearance")]
		[C1Description("C1SplitterPanel.HeaderBackColor", "The background color of the panel header.")]
		public Color HeaderBackColor
		{
			get
			{
				return _headerBackColor;
			}
			set
			{
				if (_headerBackColor != value)
				{
					_headerBackColor = value;
					if (!Initializing)
					{
						// Initializing is true whenever there is no owner, so the owner is
						// non-null on this branch.
						if (_ownerSplitContainer.UpdateNestedContainers)
						{
							// Nested containers follow this panel's header colors only when the
							// owner enables syncing.
							ApplySyncedPropertyToNested(ChangeKind.HeaderBackColor);
						}
						Invalidate();
					}
				}
			}
		}

		/// <summary>
		/// An empty header back color inherits the owner's HeaderBackColor.
		/// </summary>
		internal Color GetEffectiveHeaderBackColor()
		{
			Color c = _headerBackColor;
			if (c.IsEmpty && _ownerSplitContainer != null)
			{
				c = _ownerSplitContainer.HeaderBackColor;
			}
			return c;
		}

		/// <summary>
		/// Indicates whether the HeaderBackColor property should be persisted.
		/// </summary>
		/// <returns>True if the value of the HeaderBackColor property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeHeaderBackColor()
		{
			return (HeaderBackColor != Color.Empty);
		}
		/// <summary>
		/// Resets the HeaderBackColor property to its default value.
		/// </summary>
		public void ResetHeaderBackColor()
		{
			HeaderBackColor = Color.Empty;
		}

		/// <summary>
		/// Gets or sets foreground color of the panel header.
		/// </summary>
		[Localizable(true)]
		[LocCategory("Appearance")]
		[C1Description("C1SplitterPanel.HeaderForeColor", "The foreground color of the panel header.")]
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
					if (!Initializing)
					{
						if (_ownerSplitContainer.UpdateNestedContainers)
						{
							ApplySyncedPropertyToNested(ChangeKind.HeaderForeColor);
						}
						Invalidate();
					}
				}
			}
		}

		/// <summary>
		/// An empty header fore color inherits the owner's HeaderForeColor.
		/// </summary>
		internal Color GetEffectiveHeaderForeColor()
		{
			Color c = _headerForeColor;
			if (c.IsEmpty && _ownerSplitContainer != null)
			{
				c = _ownerSplitContainer.HeaderForeColor;
			}
			return c;
		}

		/// <summary>
		/// Indicates whether the HeaderForeColor property should be persisted.
		/// </summary>
		/// <returns>True if the value of the HeaderForeColor property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeHeaderForeColor()
		{
			return (HeaderForeColor != Color.Empty);
		}
		/// <summary>
		/// Resets the HeaderForeColor property to its default value.
		/// </summary>
		public void ResetHeaderForeColor()
		{
			HeaderForeColor = Color.Empty;
		}

		/// <summary>
		/// Gets or sets alignment of the panel caption text.
		/// </summary>
		[LocCategory("Appearance")]
		[Localizable(true)]
		[DefaultValue(PanelTextAlign.Left)]
		[C1Description("C1SplitterPanel.HeaderTextAlign", "Specifies alignment of the panel caption text.")]
		public PanelTextAlign HeaderTextAlign
		{
			get
			{
				return _headerTextAlign;
			}
			set
			{
				if (_headerTextAlign != value)
				{
					_headerTextAlign = value;
					if (!Initializing)
					{
						Invalidate();
					}
				}
			}
		}

		/// <summary>
		/// Gets or sets the color of the line that appears below the panel header.
		/// </summary>
		[LocCategory("Appearance")]
		[Localizable(true)]
		[C1Description("C1SplitterPanel.HeaderLineColor", "Specifies the color of a horizontal line that appears below the panel header.")]
		public Color HeaderLineColor
		{
			get
			{
				return _headerLineColor;
			}
			set
			{
				if (_headerLineColor != value)
				{
					_headerLineColor = value;
					// The line is drawn only when the owner shows a line below the header, so only
					// then is a repaint needed.
					if (_ownerSplitContainer != null && _ownerSplitContainer.LineBelowHeader)
					{
						Invalidate();
					}
				}
			}
		}

		/// <summary>
		/// An empty header line color also falls back to the owner's FixedLineColor.
		/// </summary>
		internal Color GetEffectiveHeaderLineColor()
		{
			Color c = _headerLineColor;
			if (c.IsEmpty && _ownerSplitContainer != null)
			{
				c = _ownerSplitContainer.FixedLineColor;
			}

			return c;
		}
		
		/// <summary>
		/// Indicates whether the HeaderLineColor property should be persisted.
		/// </summary>
		/// <returns>True if the value of the HeaderLineColor property is different from its default value; otherwise false.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeHeaderLineColor()
		{
			return (HeaderLineColor != Color.Empty);
		}
		/// <summary>
		/// Resets the HeaderLineColor property to its default value.
		/// </summary>
		public void ResetHeaderLineColor()
		{
			HeaderLineColor = Color.Empty;
		}

		/// <summary>
		/// Gets or sets the coordinates of the upper-left corner of the C1SplitterPanel
		/// relative to the upper-left corner of its owner's client area. This property is
		/// not relevant nor applicable.
		/// </summary>
		[Browsable(false)]
		[Localizable(false)]
		public new Point Location
		{
			get
			{
				return base.Location;
			}
			set
			{
				base.Location = value;
			}
		}

		/// <summary>
		/// Gets or sets the size of the control. This property is not relevant nor applicable.
		/// </summary>
		[Localizable(false)]
		[Browsable(false)]
		public new Size Size
		{
			get
			{
				return base.Size;
			}
			set
			{
				base.Size = value;
			}
		}

		/// <summary>
		/// Gets the extra space around this component. This property is not relevant nor applicable.
		/// </summary>
		[Localizable(false)]
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public new Padding Margin
		{
			get
			{
				return base.Margin;
			}
			// Assignments are ignored, so Margin keeps its base value.
			set
			{
				// Cannot support...
			}
		}

		/// <summary>
		/// Indicates to which borders of the C1SplitterPanel should its owner C1SpliContainer
		/// be anchored. This property isn't supported and is not visible at design-time.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public override AnchorStyles Anchor
		{
			get
			{
				return base.Anchor;
			}
			// Assignments are ignored, so Anchor keeps its base value.
			set
			{
				// Cannot support this...
			}
		}

		/// <summary>
		/// Gets or sets whether the control automatically sizes itself.
		/// This property is not relevant nor applicable.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public override bool AutoSize
		{
			get
			{
				return base.AutoSize;
			}
			set
			{
			}
		}

		/// <summary>
		/// Sets the maximum size of the control. This property is not relevant nor applicable.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public override Size MaximumSize
		{
			get
			{
				return base.MaximumSize;
			}
			set
			{
			}
		}

		/// <summary>
		/// Sets the minimum size of the control.
		/// This property is not relevant nor applicable.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public override Size MinimumSize
		{
			get
			{
				return base.MinimumSize;
			}
			set
			{
			}
		}

		/// <summary>
		/// Indicates whether the C1SplitterPanel can give the focus to the docked control
		/// when only a mnemonic key is pressed. The value is always ‘false‘, meaning cannot
		/// be focused.
		/// </summary>
		[DefaultValue(false)]
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool TabStop
		{
			get
			{
				// Always false, and assignments are ignored.
				return false;
			}
			set
			{
			}
		}


		/// <summary>
		/// Occurs when the panel header is clicked.
		/// </summary>
		[LocCategory("Action")]
		[C1Description("C1SplitterPanel.HeaderClick", "Occurs when the panel header is clicked.")]
		public event EventHandler HeaderClick;
		/// <summary>
		/// Raises the HeaderClick event.
		/// </summary>
		/// <param name="e">A EventArgs that contains the event data.</param>
		protected virtual void OnHeaderClick(EventArgs e)
		{
			if (HeaderClick != null)
				HeaderClick(this, e);
		}
		internal void RaiseHeaderClick()
		{
			OnHeaderClick(EventArgs.Empty);
		}

		/// <summary>
		/// Occurs when the panel header is double clicked.
		/// </summary>
		[LocCategory("Action")]
		[C1Description("C1SplitterPanel.HeaderDoubleClick", "Occurs when the panel header is double-clicked.")]
		public event EventHandler HeaderDoubleClick;
		/// <summary>
		/// Raises the HeaderDoubleClick event.
		/// </summary>
		/// <param name="e">A EventArgs that contains the event data.</param>
		protected virtual void OnHeaderDoubleClick(EventArgs e)
		{
			if (HeaderDoubleClick != null)
				HeaderDoubleClick(this, e);
		}
		internal void RaiseHeaderDoubleClick()
		{
			OnHeaderDoubleClick(EventArgs.Empty);
		}

		/// <summary>
		/// Occurs when background of the panel header should be repainted.
		/// </summary>
		[LocCategory("Appearance")]
		[C1Description("C1SplitterPanel.DrawHeader", "Occurs when background of the panel header should be repainted.")]
		public event DrawHeaderEventHandler DrawHeader;
		/// <summary>
		/// Raises the DrawHeader event.
		/// </summary>
		/// <param name="e">A DrawHeaderEventArgs that contains the event data.</param>
		protected virtual void OnDrawHeader(DrawHeaderEventArgs e)
		{
			if (DrawHeader != null)
				DrawHeader(this, e);
		}
		internal void RaiseDrawHeader(DrawHeaderEventArgs e)
		{
			OnDrawHeader(e);
		}

		/// <summary>
		/// Occurs when the panel splitter should be repainted.
		/// </summary>
		[LocCategory("Appearance")]
		[C1Description("C1SplitterPanel.DrawSplitter", "Occurs when the panel splitter should be repainted.")]
		public event DrawSplitterEventHandler DrawSplitter;
		/// <summary>
		/// Raises the DrawSplitter event.
		/// </summary>
		/// <param name="e">A DrawSplitterEventArgs that contains the event data.</param>
		protected virtual void OnDrawSplitter(DrawSplitterEventArgs e)
		{
			if (DrawSplitter != null)
				DrawSplitter(this, e);
		}
		internal void RaiseDrawSplitter(DrawSplitterEventArgs e)
		{
			OnDrawSplitter(e);
		}



		/// <summary>
		/// This event is not relevant nor applicable.
		/// </summary>
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public new event EventHandler LocationChanged;

		/// <summary>
		/// This event is not relevant nor applicable.
		/// </summary>
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public new event EventHandler ParentChanged;

		/// <summary>
		/// This event is not relevant nor applicable.
		/// </summary>
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public new event EventHandler RegionChanged;

		#endregion

		#region Overrides

		/// <summary>
		/// Provides information required by the operating system to create this control.
		/// </summary>
		protected override CreateParams CreateParams
		{
			[SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
			get
			{
				CreateParams cp = base.CreateParams;
				// FixedSingle adds a window border and Fixed3D adds a client edge. None leaves the
				// base styles untouched.
				switch (_borderStyle)
				{
					case BorderStyle.FixedSingle:
						cp.Style |= 0x00800000; //WS_BORDER
						break;
					case BorderStyle.Fixed3D:
						cp.ExStyle |= 0x00000200; //WS_EX_CLIENTEDGE
						break;
				}
				return cp;
			}
		}

		/// <summary>
		/// Handles the Visible property changed event.
		/// </summary>
		/// <param name="e">An EventArgs that contains no event data.</param>
		protected override void OnVisibleChanged(EventArgs e)
		{
			base.OnVisibleChanged(e);
			// Showing or hiding a panel changes how the owner distributes space, so layout is
			// refreshed.
			Changed();
		}

		/// <summary>
		/// Handles paint of background of the C1SplitterPanel.
		/// </summary>
		/// <param name="e">A PaintEventArgs that contains the event data.</param>
		protected override void OnPaintBackground(PaintEventArgs e)
		{
			// Do not draw any background if controls prevent that.
			Rectangle rc = this.ClientRectangle;
			// Background painting is skipped when a visible child that is not a TabControl covers
			// the whole client area with a fully opaque back color (alpha 255).
			foreach (Control child in this.Controls)
			{
				if (!(child is TabControl) && child.Visible && child.Bounds.Contains(rc))
				{
					Color bkgColor = child.BackColor;
					if (bkgColor.A == 255)
					{
						return;
					}
				}
			}

			// Padding.All is 0 only when all four sides are 0; mixed padding yields -1. The docked
			// children are then scanned from last to first.
			if (this.Padding.All == 0)
			{
				for (int i = this.Controls.Count - 1; i >= 0; i--)
				{
					Control child = this.Controls[i];
					if (child.Visible && child.Dock != DockStyle.None
						&& child.Width > 0 && child.Height > 0)
					{
						// A partly transparent child or a TabControl stops the scan, and the
						// background is painted.
						bool bRunTopDownSearch = child.BackColor.A < 255 || child is TabControl;
						if (bRunTopDownSearch)
							break;
						// A Fill-docked opaque child reached before any transparent one covers the
						// remaining area, so the background is not painted.
						if (child.Dock == DockStyle.Fill)
						{
							return;
						}
					}
				}
			}

			base.OnPaintBackground(e);
		}


		/// <summary>
		/// Handles the ControlAdded event.
		/// </summary>
		/// <param name="e">A ControlEventArgs that contains the event data.</param>
		protected override void OnControlAdded(ControlEventArgs e)
		{
			base.OnControlAdded(e);
			
			// The owner is non-null here because Initializing is false.
			if (!Initializing)
			{
				if (_ownerSplitContainer.UpdateNestedContainers)
				{
					C1SplitContainer nc = e.Control as C1SplitContainer;
					if (nc != null)
					{
						// In design mode, Dock is set through its property descriptor so that the
						// designer records the change. The nested container then takes on the
						// owner's look.
						if (nc.InDesignMode)
						{
							PropertyDescriptor pd = TypeDescriptor.GetProperties(nc)["Dock"];
							pd.SetValue(nc, DockStyle.Fill);
						    ApplyPropertiesToNestedContainer(nc);
						}
						else if (nc.Dock == DockStyle.Fill)
						{
						    ApplyPropertiesToNestedContainer(nc);
						}
					}
				}
			}
		}

		#endregion

		#region Non-public members

		internal bool Initializing
		{
			get
			{
				// A panel without an owner counts as initializing. Every path that dereferences
				// _ownerSplitContainer is gated on this check.
				return _ownerSplitContainer == null || _ownerSplitContainer.Initializing;
			}
		}

		internal bool InDesignMode
		{
			get
			{
				return DesignMode;
			}
		}

		internal n PanelHost
		{
			get
			{
				return _panelHost;
			}
		}

		internal bool HasCaption
		{
			get
			{
				return _hasCaption;
			}
		}

		internal bool LeftRightDocked
		{
			get
			{
				return _dock == PanelDockStyle.Left ||
					_dock == PanelDockStyle.Right;
			}
		}

		internal bool TopBottomDocked
		{
			get
			{
				return _dock == PanelDockStyle.Top ||
					_dock == PanelDockStyle.Bottom;
			}
		}

		internal PanelDockStyle EffectiveDock
		{
			get
			{
				PanelDockStyle dock = _dock;
				// Under right-to-left layout of the owner, Left and Right swap. Top and Bottom are
				// never mirrored.
				if ((dock == PanelDockStyle.Left || dock == PanelDockStyle.Right)
					&& _ownerSplitContainer != null
					&& _ownerSplitContainer.RightToLeft == RightToLeft.Yes)
				{
					dock = (dock == PanelDockStyle.Left)
						? PanelDockStyle.Right : PanelDockStyle.Left;
				}
				return dock;
			}
		}

		internal int FreeSpace
		{
			get
			{
				return _freeSpace;
			}
			set
			{
				_freeSpace = value;
			}
		}

		internal int SizeDelta
		{
			get
			{
				return _sizeDelta;
			}
			set
			{
				_sizeDelta = value;
			}
		}

		internal int LastFullSize
		{
			get
			{
				return _lastFullSize;
			}
			set
			{
				_lastFullSize = value;
			}
		}

		internal int InnerSize
		{
			get
			{
				return _innerSize;
			}
			set
			{
				_innerSize = value;
			}
		}

		/// <summary>
		/// The panels are walked from the last one back to this panel. The result is true only if
		/// some panel after this one in the collection is visible. It is false when the panel is
		/// not collapsible, has no owner or is not in the collection.
		/// </summary>
		internal bool HasVisiblePanelAfter()
		{
			if (_collapsible && _ownerSplitContainer != null)
			{
				bool visibleBefore = false;
				PanelCollection pc = _ownerSplitContainer.Panels;
				for (int i = pc.Count - 1; i >= 0; i--)
				{
					C1SplitterPanel p = pc[i];
					if (p == this)
					{
						return visibleBefore;
					}

					if (p.Visible)
						visibleBefore = true;
				}
			}
			return false;
		}

		internal void AttachToContainer(C1SplitContainer container)
		{
			_ownerSplitContainer = container;
			// The panel is added to the container's controls only when it is not already parented
			// there, so re-attaching does not add it twice. A null container clears the owner but
			// leaves Parent as it is.
			if (container != null && !object.ReferenceEquals(this.Parent, container))
			{
				container.Controls.Add(this);
			}
		}

		private void Changed()
		{
			// The owner is non-null here because Initializing covers the case with no owner.
			if (!Initializing)
			{
				_ownerSplitContainer.RefreshLayout();
			}
		}

		/// <summary>
		/// This private method hides Control.Invalidate() for every call made inside this class.
		/// Repaint requests therefore go to the owner container's UpdateSurface and not to the
		/// panel's own window. Nothing happens while Initializing is true.
		/// </summary>
		private void Invalidate()
		{
			if (!Initializing)
			{
				_ownerSplitContainer.UpdateSurface();
			}
		}

		internal void ApplySyncedPropertyToNested(ChangeKind flags)
		{
            foreach (Control child in this.Controls)
            {
                C1SplitContainer childAsNestedContainer = child as C1SplitContainer;
                // Only Fill-docked nested containers follow the owner's look; other docking styles
                // are left alone.
                if (childAsNestedContainer != null && childAsNestedContainer.Dock == DockStyle.Fill)
                {
                    ApplyPropertyToNestedContainer(flags, childAsNestedContainer);
                }
            }
		}

        /// <summary>
        /// Copies a single setting named by flags from the owner, or from this panel for header
        /// colors, to one nested container. Values of flags that are not listed change nothing.
        /// </summary>
        private void ApplyPropertyToNestedContainer(ChangeKind flags, C1SplitContainer nestedContainer)
		{
			C1SplitContainer owner = _ownerSplitContainer;
			bool inDesignMode = nestedContainer.InDesignMode;
			PropertyDescriptor pd;
			IComponentChangeService ccs = null;
			switch (flags)
			{
				case ChangeKind.InnerVisualStyle:
					nestedContainer.InnerVisualStyle = owner.InnerVisualStyle;
					break;
				case ChangeKind.BackColor:
					// In design mode, the reset is wrapped in changing/changed notifications so
					// that the designer records it. Without a change service the value is reset
					// directly.
					if (inDesignMode)
					{
						ccs = (IComponentChangeService)nestedContainer.Site.GetService(typeof(IComponentChangeService));
					}
					if (ccs == null)
					{
						nestedContainer.ResetBackColor();
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["BackColor"];
						ccs.OnComponentChanging(nestedContainer, pd);
						nestedContainer.ResetBackColor();
						ccs.OnComponentChanged(nestedContainer, pd, null, null);
					}
					break;
				case ChangeKind.ForeColor:
					if (inDesignMode)
					{
						ccs  = (IComponentChangeService) nestedContainer.Site.GetService(typeof(IComponentChangeService));
					}
					if (ccs == null)
					{
						nestedContainer.ResetForeColor();
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["ForeColor"];
						ccs.OnComponentChanging(nestedContainer, pd);
						nestedContainer.ResetForeColor();
						ccs.OnComponentChanged(nestedContainer, pd, null, null);
					}
					break;
				case ChangeKind.Font:
					if (inDesignMode)
					{
						ccs  = (IComponentChangeService) nestedContainer.Site.GetService(typeof(IComponentChangeService));
					}
					if (ccs == null)
					{
						nestedContainer.ResetFont();
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["Font"];
						ccs.OnComponentChanging(nestedContainer, pd);
						nestedContainer.ResetFont();
						ccs.OnComponentChanged(nestedContainer, pd, null, null);
					}
					break;
				case ChangeKind.BoldHeaderFont:
					// In design mode the value is set through the property descriptor so that the
					// designer is notified. At run time it is assigned directly.
					if (!inDesignMode)
					{
						nestedContainer.BoldHeaderFont = owner.BoldHeaderFont;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["BoldHeaderFont"];
						pd.SetValue(nestedContainer, owner.BoldHeaderFont);
					}
					break;
				case ChangeKind.BorderColor:
					if (!inDesignMode)
					{
						nestedContainer.BorderColor = owner.BorderColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["BorderColor"];
						pd.SetValue(nestedContainer, owner.BorderColor);

					}
					break;
				case ChangeKind.CollapsedToolTip:
					if (!inDesignMode)
					{
						nestedContainer.CollapsedToolTip = owner.CollapsedToolTip;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsedToolTip"];
						pd.SetValue(nestedContainer, owner.CollapsedToolTip);

					}
					break;
				case ChangeKind.CollapsingAreaColor:
					if (!inDesignMode)
					{
						nestedContainer.CollapsingAreaColor = owner.CollapsingAreaColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingAreaColor"];
						pd.SetValue(nestedContainer, owner.CollapsingAreaColor);

					}
					break;
				case ChangeKind.CollapsingCueColor:
					if (!inDesignMode)
					{
						nestedContainer.CollapsingCueColor = owner.CollapsingCueColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingCueColor"];
						pd.SetValue(nestedContainer, owner.CollapsingCueColor);

					}
					break;
				case ChangeKind.CollapsingToolTip:
					if (!inDesignMode)
					{
						nestedContainer.CollapsingToolTip = owner.CollapsingToolTip;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingToolTip"];
						pd.SetValue(nestedContainer, owner.CollapsingToolTip);

					}
					break;
				case ChangeKind.EnlargeCollapsingHandle:
					if (!inDesignMode)
					{
						nestedContainer.EnlargeCollapsingHandle = owner.EnlargeCollapsingHandle;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["EnlargeCollapsingHandle"];
						pd.SetValue(nestedContainer, owner.EnlargeCollapsingHandle);

					}
					break;
				case ChangeKind.FixedLineColor:
					if (!inDesignMode)
					{
						nestedContainer.FixedLineColor = owner.FixedLineColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["FixedLineColor"];
						pd.SetValue(nestedContainer, owner.FixedLineColor);

					}
					break;
				case ChangeKind.FixedLineWidth:
					if (!inDesignMode)
					{
						nestedContainer.FixedLineWidth = owner.FixedLineWidth;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["FixedLineWidth"];
						pd.SetValue(nestedContainer, owner.FixedLineWidth);

					}
					break;
				// Header colors come from this panel's effective color, which falls back to the
				// owner's color when the panel's own color is empty, rather than from the owner
				// directly.
				case ChangeKind.HeaderBackColor:
					if (!inDesignMode)
					{
						nestedContainer.HeaderBackColor = this.GetEffectiveHeaderBackColor();
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderBackColor"];
						pd.SetValue(nestedContainer, this.GetEffectiveHeaderBackColor());
					}
					break;
				case ChangeKind.HeaderForeColor:
					if (!inDesignMode)
					{
						nestedContainer.HeaderForeColor = this.GetEffectiveHeaderForeColor();
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderForeColor"];
						pd.SetValue(nestedContainer, this.GetEffectiveHeaderForeColor());
					}
					break;
				case ChangeKind.HeaderHeight:
					if (!inDesignMode)
					{
						nestedContainer.HeaderHeight = owner.HeaderHeight;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderHeight"];
						pd.SetValue(nestedContainer, owner.HeaderHeight);

					}
					break;
				case ChangeKind.HeaderLineWidth:
					if (!inDesignMode)
					{
						nestedContainer.HeaderLineWidth = owner.HeaderLineWidth;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderLineWidth"];
						pd.SetValue(nestedContainer, owner.HeaderLineWidth);

					}
					break;
				case ChangeKind.HeaderTextOffset:
					if (!inDesignMode)
					{
						nestedContainer.HeaderTextOffset = owner.HeaderTextOffset;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderTextOffset"];
						pd.SetValue(nestedContainer, owner.HeaderTextOffset);

					}
					break;
				case ChangeKind.LineBelowHeader:
					if (!inDesignMode)
					{
						nestedContainer.LineBelowHeader = owner.LineBelowHeader;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["LineBelowHeader"];
						pd.SetValue(nestedContainer, owner.LineBelowHeader);

					}
					break;
				case ChangeKind.SplitterColor:
					if (!inDesignMode)
					{
						nestedContainer.SplitterColor = owner.SplitterColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterColor"];
						pd.SetValue(nestedContainer, owner.SplitterColor);

					}
					break;
				case ChangeKind.SplitterMovingColor:
					if (!inDesignMode)
					{
						nestedContainer.SplitterMovingColor = owner.SplitterMovingColor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterMovingColor"];
						pd.SetValue(nestedContainer, owner.SplitterMovingColor);

					}
					break;
				case ChangeKind.SplitterMovingOpacity:
					if (!inDesignMode)
					{
						nestedContainer.SplitterMovingOpacity = owner.SplitterMovingOpacity;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterMovingOpacity"];
						pd.SetValue(nestedContainer, owner.SplitterMovingOpacity);

					}
					break;
				case ChangeKind.SplitterWidth:
					if (!inDesignMode)
					{
						nestedContainer.SplitterWidth = owner.SplitterWidth;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterWidth"];
						pd.SetValue(nestedContainer, owner.SplitterWidth);

					}
					break;
				case ChangeKind.ToolTipGradient:
					if (!inDesignMode)
					{
						nestedContainer.ToolTipGradient = owner.ToolTipGradient;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["ToolTipGradient"];
						pd.SetValue(nestedContainer, owner.ToolTipGradient);

					}
					break;
				case ChangeKind.UseSizingCursor:
					if (!inDesignMode)
					{
						nestedContainer.UseSizingCursor = owner.UseSizingCursor;
					}
					else
					{
						pd = TypeDescriptor.GetProperties(nestedContainer)["UseSizingCursor"];
						pd.SetValue(nestedContainer, owner.UseSizingCursor);

					}
					break;
			}
		}

        internal void ApplySettingsToNestedContainers()
        {
            // Nothing is applied while the panel has no owner.
            if (_ownerSplitContainer != null)
            {
                foreach (Control child in this.Controls)
                {
                    C1SplitContainer childAsNestedContainer = child as C1SplitContainer;
                    if (childAsNestedContainer != null && childAsNestedContainer.Dock == DockStyle.Fill)
                    {
                        ApplyPropertiesToNestedContainer(childAsNestedContainer);
                    }
                }
            }
        }

        /// <summary>
        /// Copies the full set of synced settings to one nested container. Back color, fore color
        /// and font are reset rather than copied, so that they follow the nested container's own
        /// defaults or parent.
        /// </summary>
        private void ApplyPropertiesToNestedContainer(C1SplitContainer nestedContainer)
        {
            C1SplitContainer owner = _ownerSplitContainer;
            if (!nestedContainer.InDesignMode)
            {
                nestedContainer.ResetBackColor();
                nestedContainer.ResetForeColor();
                nestedContainer.ResetFont();
                nestedContainer.BoldHeaderFont = owner.BoldHeaderFont;
                nestedContainer.BorderColor = owner.BorderColor;
                nestedContainer.CollapsedToolTip = owner.CollapsedToolTip;
                nestedContainer.CollapsingAreaColor = owner.CollapsingAreaColor;
                nestedContainer.CollapsingCueColor = owner.CollapsingCueColor;
                nestedContainer.CollapsingToolTip = owner.CollapsingToolTip;
                nestedContainer.EnlargeCollapsingHandle = owner.EnlargeCollapsingHandle;
                nestedContainer.FixedLineColor = owner.FixedLineColor;
                nestedContainer.FixedLineWidth = owner.FixedLineWidth;
                nestedContainer.HeaderBackColor = this.GetEffectiveHeaderBackColor();
                nestedContainer.HeaderForeColor = this.GetEffectiveHeaderForeColor();
                nestedContainer.HeaderHeight = owner.HeaderHeight;
                nestedContainer.HeaderLineWidth = owner.HeaderLineWidth;
                nestedContainer.HeaderTextOffset = owner.HeaderTextOffset;
                nestedContainer.LineBelowHeader = owner.LineBelowHeader;
                nestedContainer.SplitterColor = owner.SplitterColor;
                nestedContainer.SplitterMovingColor = owner.SplitterMovingColor;
                nestedContainer.SplitterMovingOpacity = owner.SplitterMovingOpacity;
                nestedContainer.SplitterWidth = owner.SplitterWidth;
                nestedContainer.ToolTipGradient = owner.ToolTipGradient;
                nestedContainer.UseSizingCursor = owner.UseSizingCursor;
            }
            else
            {
                PropertyDescriptor pd;
                IComponentChangeService ccs = (IComponentChangeService) nestedContainer.Site.GetService(typeof(IComponentChangeService));
                // If the change service is missing, or any notification throws, the catch resets
                // the three values without notifications.
                try
                {
                    pd = TypeDescriptor.GetProperties(nestedContainer)["BackColor"];
                    ccs.OnComponentChanging(nestedContainer, pd);
                    nestedContainer.ResetBackColor();
                    ccs.OnComponentChanged(nestedContainer, pd, null, null);

                    pd = TypeDescriptor.GetProperties(nestedContainer)["ForeColor"];
                    ccs.OnComponentChanging(nestedContainer, pd);
                    nestedContainer.ResetForeColor();
                    ccs.OnComponentChanged(nestedContainer, pd, null, null);

                    pd = TypeDescriptor.GetProperties(nestedContainer)["Font"];
                    ccs.OnComponentChanging(nestedContainer, pd);
                    nestedContainer.ResetFont();
                    ccs.OnComponentChanged(nestedContainer, pd, null, null);
                }
                catch
                {
                    nestedContainer.ResetBackColor();
                    nestedContainer.ResetForeColor();
                    nestedContainer.ResetFont();
                }

                // The remaining properties are set through descriptors so that the designer is
                // notified of each one.
                pd = TypeDescriptor.GetProperties(nestedContainer)["BoldHeaderFont"];
                pd.SetValue(nestedContainer, owner.BoldHeaderFont);

                pd = TypeDescriptor.GetProperties(nestedContainer)["BorderColor"];
                pd.SetValue(nestedContainer, owner.BorderColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsedToolTip"];
                pd.SetValue(nestedContainer, owner.CollapsedToolTip);

                pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingAreaColor"];
                pd.SetValue(nestedContainer, owner.CollapsingAreaColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingCueColor"];
                pd.SetValue(nestedContainer, owner.CollapsingCueColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["CollapsingToolTip"];
                pd.SetValue(nestedContainer, owner.CollapsingToolTip);

                pd = TypeDescriptor.GetProperties(nestedContainer)["EnlargeCollapsingHandle"];
                pd.SetValue(nestedContainer, owner.EnlargeCollapsingHandle);

                pd = TypeDescriptor.GetProperties(nestedContainer)["FixedLineColor"];
                pd.SetValue(nestedContainer, owner.FixedLineColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["FixedLineWidth"];
                pd.SetValue(nestedContainer, owner.FixedLineWidth);

                pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderBackColor"];
                pd.SetValue(nestedContainer, this.GetEffectiveHeaderBackColor());

                pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderForeColor"];
                pd.SetValue(nestedContainer, this.GetEffectiveHeaderForeColor());

                pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderHeight"];
                pd.SetValue(nestedContainer, owner.HeaderHeight);

                pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderLineWidth"];
                pd.SetValue(nestedContainer, owner.HeaderLineWidth);

                pd = TypeDescriptor.GetProperties(nestedContainer)["HeaderTextOffset"];
                pd.SetValue(nestedContainer, owner.HeaderTextOffset);

                pd = TypeDescriptor.GetProperties(nestedContainer)["LineBelowHeader"];
                pd.SetValue(nestedContainer, owner.LineBelowHeader);

                pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterColor"];
                pd.SetValue(nestedContainer, owner.SplitterColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterMovingColor"];
                pd.SetValue(nestedContainer, owner.SplitterMovingColor);

                pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterMovingOpacity"];
                pd.SetValue(nestedContainer, owner.SplitterMovingOpacity);

                pd = TypeDescriptor.GetProperties(nestedContainer)["SplitterWidth"];
                pd.SetValue(nestedContainer, owner.SplitterWidth);

                pd = TypeDescriptor.GetProperties(nestedContainer)["ToolTipGradient"];
                pd.SetValue(nestedContainer, owner.ToolTipGradient);

                pd = TypeDescriptor.GetProperties(nestedContainer)["UseSizingCursor"];
                pd.SetValue(nestedContainer, owner.UseSizingCursor);
            }
        }
        #endregion
    }
	#endregion
}
