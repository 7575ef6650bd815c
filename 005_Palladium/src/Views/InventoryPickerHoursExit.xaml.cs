/*
 * A combo box editor that, on a click in its popup, closes the popup in Normal close mode.
 */
using DevExpress.Xpf.Bars;

namespace Palladium.Views
{
    public class CustomComboBoxEdit : DevExpress.Xpf.Editors.ComboBoxEdit
    {
        protected override void ClosePopupOnClick()
        {
            this.ClosePopup(DevExpress.Xpf.Editors.PopupCloseMode.Normal);
        }
    }
}
