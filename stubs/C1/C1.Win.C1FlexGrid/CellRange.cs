// Stand-in for ComponentOne C1.Win.C1FlexGrid: CellRange (grid.Selection, GetCellRange), written
// from 001's calls: its corners r1/c1/r2/c2, ContainsRow, Clip (tab/CR text), Data, UserData,
// Style/StyleNew and Clear.
using System;
using System.Linq;
using System.Text;

namespace C1.Win.C1FlexGrid
{
    public struct CellRange
    {
        private readonly C1FlexGrid _grid;
        public int r1, c1, r2, c2;

        internal CellRange(C1FlexGrid grid, int row1, int col1, int row2, int col2)
        {
            _grid = grid; r1 = row1; c1 = col1; r2 = row2; c2 = col2;
        }

        public int TopRow => Math.Min(r1, r2);
        public int BottomRow => Math.Max(r1, r2);
        public int LeftCol => Math.Min(c1, c2);
        public int RightCol => Math.Max(c1, c2);
        public bool IsValid => _grid != null && r1 >= 0 && c1 >= 0 && BottomRow < _grid.Rows.Count && RightCol < _grid.Cols.Count;
        public bool IsSingleCell => r1 == r2 && c1 == c2;

        public bool ContainsRow(int row) => row >= TopRow && row <= BottomRow;
        public bool ContainsCol(int col) => col >= LeftCol && col <= RightCol;
        public bool Contains(int row, int col) => ContainsRow(row) && ContainsCol(col);

        public void Normalize()
        {
            int t = TopRow, b = BottomRow, l = LeftCol, r = RightCol;
            r1 = t; r2 = b; c1 = l; c2 = r;
        }

        /// <summary>The top-left cell's value; setting it fills every cell of the range.</summary>
        public object Data
        {
            get => _grid.GetData(TopRow, LeftCol);
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) _grid.SetData(r, c, value); }
        }

        public string DataDisplay => _grid.GetDataDisplay(TopRow, LeftCol);

        /// <summary>The range as text: cells separated by tabs, rows by CR.</summary>
        public string Clip
        {
            // Tab and CR are fixed here, whereas C1FlexGrid takes the column and row separators
            // from the grid's ClipSeparators setting. The getter writes each cell's display text.
            // The setter also treats a lone LF as a row break, and drops text that falls past the
            // range's last row or column.
            get
            {
                var sb = new StringBuilder();
                for (int r = TopRow; r <= BottomRow; r++)
                {
                    if (r > TopRow) sb.Append('\r');
                    for (int c = LeftCol; c <= RightCol; c++)
                    {
                        if (c > LeftCol) sb.Append('\t');
                        sb.Append(_grid.GetDataDisplay(r, c));
                    }
                }
                return sb.ToString();
            }
            set
            {
                var lines = (value ?? "").Replace("\r\n", "\r").Split('\r', '\n');
                for (int i = 0; i < lines.Length && TopRow + i <= BottomRow; i++)
                {
                    var cells = lines[i].Split('\t');
                    for (int j = 0; j < cells.Length && LeftCol + j <= RightCol; j++)
                        _grid.SetData(TopRow + i, LeftCol + j, cells[j]);
                }
            }
        }

        public object UserData
        {
            get => _grid.GetUserData(TopRow, LeftCol);
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) _grid.SetUserData(r, c, value); }
        }

        public CellStyle Style
        {
            get => _grid.GetCellStyle(TopRow, LeftCol);
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) _grid.SetCellStyle(r, c, value); }
        }

        /// <summary>A style of the range's own, set on all its cells, made on first use.</summary>
        public CellStyle StyleNew
        {
            get
            {
                var s = Style;
                if (s == null || s.Name != null) { s = _grid.Styles.NewAnonymous(null); Style = s; }
                return s;
            }
        }

        public void Clear(ClearFlags flags)
        {
            for (int r = TopRow; r <= BottomRow; r++)
                for (int c = LeftCol; c <= RightCol; c++)
                {
                    if ((flags & ClearFlags.Content) != 0) _grid.SetData(r, c, null);
                    if ((flags & ClearFlags.Style) != 0) _grid.SetCellStyle(r, c, (CellStyle)null);
                    if ((flags & ClearFlags.UserData) != 0) _grid.SetUserData(r, c, null);
                }
        }
    }
}
