using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Views;
using System.Linq;
using System.Windows;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for InvLocBin.xaml
    /// </summary>
    public partial class InvLocBin : ViewBase
    {
        /// <summary>
        /// View model member
        /// </summary>
        private InvLocBinViewModel _invLocBinViewModel;
        #region Constructor
        /// <summary>
        /// Constructor of InvLocBin window
        /// </summary> 
        public InvLocBin(InvLocBinViewModel invLocBinViewModel)
        {
            // InvBinData is the TableView of the dgDetails grid; the handlers below read its focus
            // state.
            InitializeComponent();
            _invLocBinViewModel = invLocBinViewModel;
            //set Data Context of Screen with view model object
            this.DataContext = _invLocBinViewModel;
            //register buttons of view model object with private functions
            _invLocBinViewModel.EventGetIndexOfCell += new InvLocBinViewModel.DlgtGetIndexOfCell(InvLocBinViewModel_EventGetIndexOfCell);
            //register with event for completetion of Inv Loc Bin insert/update process
            _invLocBinViewModel.EventInvLoc += new InvLocBinViewModel.DlgtInvBinLocClose(InvLocBinViewModel_EventInvLoc);
        }
        #endregion
        /// <summary>
        /// This copies the focused cell's row, visible column index and field name into the view
        /// model when it asks for them.
        /// </summary>
        void InvLocBinViewModel_EventGetIndexOfCell()
        {
            // When nothing is focused, FocusedColumn can be null; the empty catch then keeps
            // whatever the view model already held.
            try
            {
                // With a single row, index 0 is used directly, whatever the focused row handle is.
                if (_invLocBinViewModel.InvLocBinData.Count == 1)
                    _invLocBinViewModel.SelectedRowIndex = 0;
                else
                    _invLocBinViewModel.SelectedRowIndex = InvBinData.FocusedRowHandle;
                _invLocBinViewModel.SelectedColumnIndex = InvBinData.FocusedColumn.VisibleIndex;
                _invLocBinViewModel.FieldName = InvBinData.FocusedColumn.FieldName;
            }
            catch { }
        }
        /// <summary>
        /// Event handler for completetion of Inv Loc Bin insert/update process
        /// </summary>
        private void InvLocBinViewModel_EventInvLoc(bool isOk)
        {
            // DialogResult tells the caller whether the insert or update finished with OK.
            DialogResult = isOk;
            this.Close();
        }

        /// <summary>
        /// Event handler for stop editing unAllowed Loc Bin field
        /// </summary>
        private void InvBinData_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            // The column name comes from the IsAllowed enum description, so the XAML binding and
            // that description must stay in step.
            if (e.Column.FieldName == Common.Enums.EnumHelper.GetDescriptionAttribute(InvLocBinEnum.IsAllowed, true)) 
            {
                if (_invLocBinViewModel.InvLocBinData != null && _invLocBinViewModel.InvLocBinData.Count > 0)
                {
                    // The row handle is used as a list position, so this only holds while the
                    // grid's row order matches InvLocBinData.
                    InvExtBinEntity item = _invLocBinViewModel.InvLocBinData.ElementAt(e.RowHandle);

                    // Once a row is allowed, its flag is locked; only rows not yet allowed can be
                    // edited.
                    if (item.IsAllowed)
                        e.Cancel = true;
                }
            }
        }
    }
}
