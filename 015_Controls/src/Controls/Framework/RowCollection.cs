/*
 * Holds a grid's rows, casting the base collection's owner to Grid and its items to Row; Grid also
 * uses this collection as its item list.
 */
namespace Controls.Framework
{
    internal class RowCollection : ItemCollection
    {
        public RowCollection(Grid owner) : base(owner)
        {
        }

        public Grid Owner
        {
            get
            {
                return (Grid)OwnerElement;
            }
        }

        public new Row this[int index]
        {
            get
            {
                return (Row)base[index];
            }
            set
            {
                base[index] = value;
            }
        }

        public int AddRow(Row row)
        {
            return base.Add(row);
        }

        /// <summary>
        /// Appends an empty row; Grid's constructor and indexer call this to grow the grid.
        /// </summary>
        public int AddNewRow()
        {
            return AddRow(new Row());
        }
    }
}
