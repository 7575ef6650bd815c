/*
 * Marked [Serializable] so a grid column's index, field name, width, display order and visibility
 * can go through the standard serializers.
 */
using System;

namespace Palladium.Controls
{
    [Serializable]
    public class SerializableGridColumn
    {
        public int Index { get; set; }
        public string FieldName { get; set; }
        public int Width { get; set; }
        public int DisplayIndex { get; set; }
        public bool Visible { get; set; }
       
    }
}
