/*
 * Stores a picker's saved grid layout as a list of SerializableGridColumn entries, plus a
 * multiple-selection flag. The list starts empty rather than null, though the setter accepts null.
 */
using System.Collections.Generic;

namespace Palladium.Controls
{
    public class InventoryPickerSettings
    {
        #region fields

        private List<SerializableGridColumn> _serializedList = new List<SerializableGridColumn>();
        private bool _isMultipleSelect;

        #endregion

        #region property declaration

        public List<SerializableGridColumn> SerializedList { get { return _serializedList; } set { _serializedList = value; } }
        public bool IsMultipleSelect { get { return _isMultipleSelect; } set { _isMultipleSelect = value; } }

        #endregion
    }
}
