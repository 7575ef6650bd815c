// Stand-in for ComponentOne C1.Win.C1FlexGrid: the enumerations the forms of 001 set and test,
// with the values they name (plus each one's plain default).
using System;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// Holds fewer aggregates than the ComponentOne enum, which also offers standard deviation,
    /// variance and percent.
    /// </summary>
    public enum AggregateEnum { None, Clear, Sum, Count, Average, Max, Min }
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, FixedOnly, Spill, Nodes }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn }
    public enum CellStyleEnum { Normal, Alternate, Fixed, Highlight, Focus, Editor, Search, Frozen, NewRow, EmptyArea, SelectedColumnHeader, SelectedRowHeader, GrandTotal, Subtotal0, Subtotal1, Subtotal2, Subtotal3, Subtotal4, Subtotal5 }
    [Flags] public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
    public enum ClipboardCopyModeEnum { None, DataOnly, DataAndColumnHeaders, DataAndRowHeaders, DataAndAllHeaders }
    public enum ConditionOperator { None, Equals, NotEquals, GreaterThan, LessThan, GreaterThanOrEqualTo, LessThanOrEqualTo, BeginsWith, EndsWith, Contains, DoesNotContain }
    public enum DrawModeEnum { Normal, OwnerDraw }
    [Flags] public enum EditFlags { None = 0, AutoSearch = 1, CycleOnDoubleClick = 2, MultiCheck = 4, UseMnemonic = 8, All = 15 }
    [Flags] public enum FileFlags { None = 0, IncludeFixedCells = 1, VisibleOnly = 2, SelectedRowsOnly = 4, AsDisplayed = 8, SaveMergedRanges = 16 }
    /// <summary>
    /// Only comma-separated text is named here, while the ComponentOne enum also has tab-separated,
    /// custom-delimited and Excel formats.
    /// </summary>
    public enum FileFormatEnum { TextComma }
    public enum HighLightEnum { Never, Always, WithFocus }
    public enum KeyActionEnum { None, MoveDown, MoveAcross, MoveAcrossOut }
    [Flags] public enum PrintGridFlags { None = 0, ShowColor = 1 }
    [Flags] public enum ScrollFlags { None = 0, AlwaysVisible = 1, DelayedScroll = 2 }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
    public enum ShowSortPositionEnum { None, Both }
    [Flags] public enum SortFlags { None = 0, Ascending = 1, Descending = 2, AsDisplayed = 4, IgnoreCase = 8, UseColSort = 16 }
    public enum SubtotalPositionEnum { AboveData, BelowData }
    public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    public enum ImageAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, Scale, Stretch, Tile, Hide }
    [Flags] public enum TreeStyleFlags { None = 0, Lines = 1, Symbols = 2, ButtonBar = 4, Leaf = 8, Simple = Lines | Symbols, Complete = Simple | ButtonBar, SimpleLeaf = Simple | Leaf, CompleteLeaf = Complete | Leaf }
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Excel2010 }
    [Flags] public enum AutoSizeFlags { None = 0, IgnoreHidden = 1, SameSize = 2 }
    public enum GridChangedTypeEnum { None, GridChanged, LayoutChanged, CellChanged, RowAdded, RowRemoved, RowMoved, ColAdded, ColRemoved, ColMoved, RepaintGrid, RepaintRange, Sorted, StyleChanged }
    /// <summary>
    /// The ComponentOne enum also has the three-state values TSChecked, TSUnchecked and TSGrayed,
    /// which this stub lacks.
    /// </summary>
    public enum CheckEnum { None, Checked, Unchecked }
}

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D, Light3D, XpThemes, Flat, Single, Class, Static }
}
