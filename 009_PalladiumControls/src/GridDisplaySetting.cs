/*
 * Describes how a grid shows its data. GridDisplayColumn carries per-column settings: field,
 * caption, width, format string, alignment, data type, star flag and a list of images keyed by
 * index. GridDisplayWidth pairs a field with a width, and GridDisplayImage pairs an index with an
 * image URI. A column can be copied through ICloneable.
 */
using System;
using System.Collections.Generic;

namespace Palladium.Controls
{
    public class GridDisplayColumn : ICloneable
    {
        /// <summary>
        /// The values start at 1, so the field below is set to String explicitly instead of being
        /// left at 0, which has no name here.
        /// </summary>
        public enum eColumnDataType
        {
            String = 1,
            Numeric = 2,
            DateTime = 3,
            Image = 4,
            Currency = 5,
            Decimal4 = 6
        }

        public enum eAlignment
        {
            Default = 0,
            Left = 1,
            Right = 2
        }

        #region Variables

        private List<GridDisplayImage> _images = new List<GridDisplayImage>();
        private eAlignment _alignment = eAlignment.Default;
        private bool _isAbleToBeVisible = true;
        /// <summary>
        /// Image and display indexes start at -1 rather than the int default of 0.
        /// </summary>
        private int _imageIndex = -1;
        private int _displayIndex = -1;
        private bool _isStar = false;
        private eColumnDataType _columnDataType = eColumnDataType.String;

        #endregion

        public List<GridDisplayImage> Images
        {
            get { return _images; }
            set { _images = value; }
        }

        public bool IsAbleToBeVisible
        {
            get { return _isAbleToBeVisible; }
            set { _isAbleToBeVisible = value; }
        }

        public string FieldName { get; set; }
        public string DisplayName { get; set; }
        public int Width { get; set; }
        public string FormatString { get; set; }
        public int ImageIndex
        {
            get { return _imageIndex; }
            set { _imageIndex = value; }
        }
        public eAlignment Alignment
        {
            get { return _alignment; }
            set { _alignment = value; }
        }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, so the clone and the original share one Images
        /// list. An image added through either one appears in both unless a new list is assigned to
        /// one of them.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }

        public int DisplayIndex
        {
            get
            {
                return _displayIndex;
            }
            set
            {
                _displayIndex = value;
            }
        }

        public int Index { get; set; }

        public eColumnDataType ColumnDataType
        {
            get
            {
                return _columnDataType;
            }
            set
            {
                _columnDataType = value;
            }
        }

        public bool IsStar
        {
            get
            {
                return _isStar;
            }
            set
            {
                _isStar = value;
            }
        }
    }

    public class GridDisplayWidth
    {
        public string FieldName { get; set; }
        public int Width { get; set; }
    }

    public class GridDisplayImage
    {
        public int Index { get; set; }
        public string ImageUri { get; set; }
    }
}
