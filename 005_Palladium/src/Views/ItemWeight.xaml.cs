/*
 * Dialog that builds an ItemWeightViewModel from the given item-weight list, binds it as
 * DataContext and closes when the view model raises its close event; the handler is detached again
 * in OnClosing, so the view model no longer refers to this window.
 */
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using System.Collections.Generic;
using Palladium.ViewModels;
using Palladium.Entities;
using System.ComponentModel;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for ItemWeight.xaml
    /// </summary>
    public partial class ItemWeight : ViewBase
    {
        private Palladium.ViewModels.ItemWeightViewModel _itemWeightViewModel;

        public ItemWeight(List<ItemWeightListEntity> itemWeightList)
        {
            InitializeComponent();
            _itemWeightViewModel = new Palladium.ViewModels.ItemWeightViewModel(itemWeightList);
            _itemWeightViewModel.EventCloseForm += new ItemWeightViewModel.DlgtCloseForm(ItemWeightViewModel_EventCloseForm);
            this.DataContext = _itemWeightViewModel;
        }

        private void ItemWeightViewModel_EventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate for the same method and target compares equal to the one added in the
            // constructor, so this removes that subscription.
            _itemWeightViewModel.EventCloseForm -= new ItemWeightViewModel.DlgtCloseForm(ItemWeightViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
