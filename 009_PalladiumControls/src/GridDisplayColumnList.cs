/*
 * Collects grid column settings. GridDisplayColumnList can clone itself and can project its
 * columns, in order, into a GridDisplayWidthList of field name and width pairs. The two remaining
 * classes are typed lists of widths and images.
 */
using System;
using System.Collections.Generic;

namespace Palladium.Controls
{
    public class GridDisplayColumnList : List<GridDisplayColumn>, ICloneable

    {
        /// <summary>
        /// The copy is shallow: the clone holds the same GridDisplayColumn objects, so editing a
        /// column through it also changes the original.
        /// </summary>
        public object Clone() { GridDisplayColumnList myClone = new GridDisplayColumnList(); myClone.AddRange(this); return myClone; }

        public GridDisplayWidthList SetFromColumnList()
        {
            GridDisplayWidthList myGridDisplayWidths = new GridDisplayWidthList();

            foreach (GridDisplayColumn myColumn in this)
            {
                GridDisplayWidth myGridDisplayWidth = new GridDisplayWidth();
                myGridDisplayWidth.FieldName = myColumn.FieldName;
                myGridDisplayWidth.Width = myColumn.Width;
                myGridDisplayWidths.Add(myGridDisplayWidth);
            }
            return myGridDisplayWidths;
        }
    }

    public class GridDisplayWidthList : List<GridDisplayWidth>
    {
    }
    public class GridDisplayImageList : List<GridDisplayImage>
    {
    }


}
