/*
 * Custom-draws the cells of a DevExpress GridView. The constructor subscribes one handler to
 * CustomDrawCell. On each cell, the handler does one of three things. It centers the header and
 * cell text of a selection column. It replaces type codes and inactive flags with 17x17 icons. For
 * other text cells, it paints the look-and-feel's search-highlight colors over the first
 * case-insensitive match of ActiveFilter. ActiveFilter and FilterType are read fresh on every cell
 * draw, but nothing in this class repaints the grid when they change. CreateFilterCriteria turns
 * the same filter text into an OR of LIKE conditions across the visible columns.
 */
using System;
using DevExpress.XtraGrid.Columns;
using DevExpress.Utils.Paint;
using DevExpress.Utils.Drawing;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraGrid.Views.Layout;
using DevExpress.Utils;
using DevExpress.Utils.Drawing.Helpers;
using DevExpress.Utils.Text;
using DevExpress.LookAndFeel;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.XtraEditors.ViewInfo;
using System.Drawing;
using Palladium.Controls.Properties;

namespace Palladium.Controls
{
    public class GridViewFilterHelper
    {
        /// <summary>
        /// The grid being decorated, set once by the constructor and read again by
        /// CreateFilterCriteria.
        /// </summary>
        GridView _View = null;

        string _ActiveFilter = string.Empty;

        /// <summary>
        /// Search text for highlighting. When it is empty, IndexOf returns 0, so plain text cells
        /// still go through the multi-color draw with nothing to mark.
        /// </summary>
        public string ActiveFilter
        {
            get { return _ActiveFilter; }
            set
            {
                if (_ActiveFilter != value)
                {
                    _ActiveFilter = value;
                }
            }
        }

        string _FilterType = string.Empty;

        /// <summary>
        /// Picks the icon set for the bitInactive column; the compared values are "Inv", "Cust" and
        /// "Vend".
        /// </summary>
        public string FilterType
        {
            get { return _FilterType; }
            set
            {
                if (_FilterType != value)
                {
                    _FilterType = value;
                }
            }
        }

        XPaint paint = new XPaint();

        /// <summary>
        /// Any exception raised while subscribing is swallowed, so a failed subscription leaves the
        /// helper with no effect on the grid.
        /// </summary>
        public GridViewFilterHelper(GridView view)
        {
            try
            {
                _View = view;
                _View.CustomDrawCell += new RowCellCustomDrawEventHandler(_View_CustomDrawCell);
            }
            catch (Exception ex)
            {
            }
        }

        void _View_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        {
            try
            {
                // Caption and alignment are set on the column object on every draw of one of its
                // cells, and Handled stays false so the grid still paints the cell itself.
                if (e.Column.Name == "bitSelect")
                {
                    e.Column.Caption = "Select";
                    e.Column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    e.Column.AppearanceHeader.Options.UseTextOptions = true;
                    e.Column.AppearanceHeader.TextOptions.VAlignment = VertAlignment.Center;
                    e.Column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    e.Column.AppearanceCell.TextOptions.VAlignment = VertAlignment.Center;
                    return;
                }
                else if (e.Column.Name == "intType")
                {
                    GridView view = (sender as GridView);
                    Image img = null;
                    
                    // Codes are compared as display strings, so "1" selects an icon but "01" or "
                    // 1" would not.
                    if (e.DisplayText == "1")
                    {
                        img = Resources.Analyze2;
                    }

                    if (e.DisplayText == "4")
                    {
                        img = Resources.Accounts2;
                    }

                    if (e.DisplayText == "5")
                    {
                        img = Resources.Loan2;
                    }

                    if (e.DisplayText == "11")
                    {
                        img = Resources.Money_USD_Singles_Progress;
                    }

                    // The icon goes into the top-left 17x17 pixels, and any text goes in the area
                    // starting 20 pixels in, leaving a 3-pixel gap.
                    e.DisplayText = "";
                    e.Graphics.DrawImage(img, new Rectangle(e.Bounds.X, e.Bounds.Y, 17, 17));

                    e.Appearance.DrawString(e.Cache, e.DisplayText, new Rectangle(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width - 20, e.Bounds.Height));

                    e.Handled = true;

                    // With a non-empty filter, execution falls through with DisplayText already
                    // blanked. For filter "abc", "".IndexOf("ABC") gives -1 and the check below
                    // returns, so icon cells are never highlighted.
                    if (_ActiveFilter == string.Empty)
                    {
                        return;
                    }
                }
                else if (e.Column.Name == "bitInactive")
                {
                    GridView view = (sender as GridView);
                    Image img = null;

                    if (_FilterType == "Inv")
                    {
                        // "Checked" and "Unchecked" are the display texts the grid produces for a
                        // check column, and each FilterType maps them to its own restricted or
                        // active icon.
                        if (e.DisplayText == "Checked")        
                        {
                            img = Resources.Analyze_Restricted1;
                        }

                        if (e.DisplayText == "Unchecked")
                        {
                            img = Resources.Analyze2;
                        }
                    }

                    if (_FilterType == "Cust")
                    {
                        if (e.DisplayText == "Checked")
                        {
                            img = Resources.sillyimage;
                        }

                        if (e.DisplayText == "Unchecked")
                        {
                            img = Resources.sillyimageactive;
                        }
                    }

                    if (_FilterType == "Vend")
                    {
                        if (e.DisplayText == "Checked")
                        {
                            img = Resources.User_Business_Female_Restricted1;
                        }

                        if (e.DisplayText == "Unchecked")
                        {
                            img = Resources.User_Business_Female;
                        }
                    }

                    e.DisplayText = "";
                    e.Graphics.DrawImage(img, new Rectangle(e.Bounds.X, e.Bounds.Y, 17, 17));

                    e.Appearance.DrawString(e.Cache, e.DisplayText, new Rectangle(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width - 20, e.Bounds.Height));

                    e.Handled = true;

                    if (_ActiveFilter == string.Empty)
                    {
                        return;
                    }
                }

                // Both sides are upper-cased so the match ignores case. For example, with
                // DisplayText "Palladium" and filter "lad", "PALLADIUM".IndexOf("LAD") is 2. A
                // cell with no match returns with Handled unchanged and is drawn normally.
                int ix = e.DisplayText.ToUpper().IndexOf(_ActiveFilter.ToUpper());
                if (ix < 0 && _ActiveFilter != string.Empty)
                {
                    return;
                }

                // Only cells drawn by a text editor are highlighted; other editors keep their
                // default painting.
                var viewInfo = (e.Cell as GridCellInfo).ViewInfo as TextEditViewInfo;
                if (viewInfo == null)
                {
                    return;
                }
                // The background is filled first because Handled suppresses the grid's own
                // painting, and the multi-color string is drawn on top of it.
                e.Handled = true;
                e.Appearance.FillRectangle(e.Cache, e.Bounds);
                MultiColorDrawStringParams str = new MultiColorDrawStringParams(e.Appearance);
                str.Bounds = e.Bounds;
                str.Text = e.DisplayText;
                str.Appearance.Assign(e.Appearance);//required    
                try
                {
                    // The highlight fore and back colors come from the cell's look and feel.
                    var appearance = LookAndFeelHelper.GetHighlightSearchAppearance(viewInfo.LookAndFeel, !viewInfo.UseHighlightSearchAppearance);
                    // The filter text and the start index ix tell the painter which span to draw
                    // in the highlight colors. An exception here is swallowed after the background
                    // has already been filled.
                    e.Cache.Paint.DrawMultiColorString(e.Cache, e.Bounds, e.DisplayText, _ActiveFilter, viewInfo.PaintAppearance, viewInfo.PaintAppearance.GetTextOptions().GetStringFormat(viewInfo.DefaultTextOptions), appearance.ForeColor, appearance.BackColor, false, ix);
                }
                catch (Exception ex)
                {
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Builds one LIKE condition per visible column and ORs them together. With filter "ab" and
        /// columns Name and Code, this gives Name LIKE '%ab%' OR Code LIKE '%ab%'. With no visible
        /// columns, the result is an empty OR group.
        /// </summary>
        private CriteriaOperator CreateFilterCriteria()
        {
            CriteriaOperator[] filters = new CriteriaOperator[(_View as ColumnView).VisibleColumns.Count];

            for (int i = 0; i < (_View as ColumnView).VisibleColumns.Count; i++)
            {
                filters[i] = new BinaryOperator((_View as ColumnView).VisibleColumns[i].FieldName, String.Format("%{0}%", _ActiveFilter), BinaryOperatorType.Like);
            }

            return new GroupOperator(GroupOperatorType.Or, filters);
        }
    }
}
