// Stand-in for DevExpress.XtraGrid.Columns.GridColumnSortInfo(Collection) (DevExpress.XtraGrid.v18.1):
// the columns a view is sorted by, first sort column first.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using DevExpress.Data;

namespace DevExpress.XtraGrid.Columns
{
    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }

    public class GridColumnSortInfoCollection : ReadOnlyCollection<GridColumnSortInfo>
    {
        public GridColumnSortInfoCollection(IList<GridColumnSortInfo> list) : base(list) { }
    }
}
