/*
 * Lookup style for DevExpress LookUpEdit that keeps the popup open on mouse up and fires selection
 * on mouse up. It also adds OK/Cancel footer buttons and switches the embedded grid to cell
 * navigation each time the popup opens.
 */
using DevExpress.Xpf.Editors.Popups;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Grid.LookUp;
namespace Palladium.Views.CRM
{
    public class LookUpEditStyleSettingsEx : LookUpEditStyleSettings
    {
        /// <summary>
        /// Holds the last editor applied, so a settings instance shared by several editors adjusts
        /// only the last one's grid.
        /// </summary>
        protected LookUpEdit Editor;

        protected override bool GetClosePopupOnMouseUp(DevExpress.Xpf.Editors.LookUpEditBase editor)
        {
            return false;
        }

        protected override SelectionEventMode GetSelectionEventMode(DevExpress.Xpf.Editors.Internal.ISelectorEdit edit)
        {
            return SelectionEventMode.MouseUp;
        }

        public override void ApplyToEdit(DevExpress.Xpf.Editors.BaseEdit editor)
        {
            base.ApplyToEdit(editor);
            // Throws InvalidCastException if the editor isn't a LookUpEdit.
            Editor = (LookUpEdit)editor;
            Editor.PopupFooterButtons = DevExpress.Xpf.Editors.PopupFooterButtons.OkCancel;
            Editor.PopupOpened += OnPopupOpened;
        }

        void OnPopupOpened(object sender, System.Windows.RoutedEventArgs e)
        {
            Editor.GetGridControl().View.NavigationStyle = GridViewNavigationStyle.Cell;
        }
    }
}
