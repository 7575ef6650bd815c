/*
 * Modal dialog that lets the user edit a list of InvItemContainersEntity passed in by the caller.
 * It builds its own InventoryItemContainerViewModel and closes when that view model raises
 * EventCloseForm, using the event's flag as its DialogResult. The grid allows editing in the
 * ContainerItems column only.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for InventoryItemContainer.xaml
    /// </summary>
    public partial class InventoryItemContainer : ViewBase
    {
        public InventoryItemContainerViewModel _inventoryItemContainerViewModel;
        public InventoryItemContainer(List<InvItemContainersEntity> containerList)
        {
            InitializeComponent();
            // Caps the window at the primary screen's maximized height so a long list cannot push
            // the dialog off screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _inventoryItemContainerViewModel = new InventoryItemContainerViewModel();
            _inventoryItemContainerViewModel.InvItemContainerList = containerList;
            _inventoryItemContainerViewModel.EventCloseForm += InventoryItemContainerViewModel_EventCloseForm;
            
            this.DataContext = _inventoryItemContainerViewModel;

        }

        void InventoryItemContainerViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaches the close handler so the view model holds no reference to this window once
            // it closes.
            _inventoryItemContainerViewModel.EventCloseForm -= InventoryItemContainerViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        private void TableView_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // Every column except ContainerItems has its editor cancelled, which makes those
            // columns read-only. The comparison is exact and case-sensitive, so renaming that
            // field in XAML would lock every column.
            if (e.Column.FieldName != "ContainerItems")
            { 
                e.Cancel = true;
                return;
            }
        }
    }
}
