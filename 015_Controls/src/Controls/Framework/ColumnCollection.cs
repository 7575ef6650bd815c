/*
 * Holds a grid's columns, casting the base collection's owner to Grid and its items to Column.
 */
namespace Controls.Framework
{
    internal class ColumnCollection : ItemCollection
    {
        public ColumnCollection(Grid owner) : base(owner)
        {
        }

        public Grid Owner
        {
            get
            {
                return (Grid)OwnerElement;
            }
        }

        public new Column this[int index]
        {
            get
            {
                return (Column)base[index];
            }
            set
            {
                base[index] = value;
            }
        }

        public int AddColumn(Column column)
        {
            return base.Add(column);
        }

        /// <summary>
        /// Appends a default column; Grid's constructor and its indexer call this to grow the
        /// column count, passing back the base Add result.
        /// </summary>
        public int AddNewColumn()
        {
            return AddColumn(new Column());
        }
    }
}
