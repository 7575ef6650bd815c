/*
 * Inventory search window built around the grdInv grid, whose column layout is kept in an XML file
 * at the view model's LayoutPath. The constructor restores the layout, writing the built-in
 * default first when no file exists. OnClosing saves it back, and the reset button overwrites it
 * with the default. Data loading waits for ContentRendered so the window appears before
 * InitializeData runs. View model events open the location picker, images form or category filter,
 * or close the window with the view model's result. Grid headers Field1 to Field6 take their text
 * from FieldNameList.
 */
using System;
using System.ComponentModel;
using System.IO;
using DevExpress.Utils.Filtering;
using DevExpress.Xpf.Bars;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Resources;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class InventoryPicker : ViewBase
    {
        #region Fields

        private InventoryPickerViewModel _inventoryPickerViewModel;

        #endregion

        #region Constructor

        public InventoryPicker(InventoryPickerViewModel inventoryPickerViewModel)
        {
            InitializeComponent();

            _inventoryPickerViewModel = inventoryPickerViewModel;
            DataContext = _inventoryPickerViewModel;
            _inventoryPickerViewModel.EventPickInventory += InventoryPickerViewModel_EventPickInventory;
            _inventoryPickerViewModel.EventOpenInvLocationPicker += InventoryPickerViewModel_EventOpenInvLocationPicker;
            _inventoryPickerViewModel.EventOpenInvImagesForm += InventoryPickerViewModel_EventOpenInvImagesForm;
            _inventoryPickerViewModel.EventCategoryFilter += _inventoryPickerViewModel_EventCategoryFilter;
            Loaded += InventoryPicker_Loaded;
            ContentRendered += InventoryPicker_ContentRendered;

            // Runs after InitializeComponent because it needs grdInv to exist.
            GetLayoutFromXML();
        }

        private void InventoryPicker_ContentRendered(object sender, EventArgs e)
        {
            // Loading here rather than in the constructor lets the window draw before the data
            // query runs.
            _inventoryPickerViewModel.InitializeData(true);
        }

        private void InventoryPicker_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            // If TerminalSetup.xml exists in the Palladium folder under the user's roaming
            // application data, the New button is hidden.
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml"))
            {
                btnNew.IsVisible = false;
            }
            // The outer callback runs at Send priority and queues the focus call at Normal
            // priority, so focus is set in a later dispatcher pass, not inside the Loaded handler.
            var dispatcher = System.Windows.Application.Current.MainWindow.Dispatcher;
            dispatcher.BeginInvoke(new Action(() => {
                dispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor), new object[] {});
            }), System.Windows.Threading.DispatcherPriority.Send);
        }

        /// <summary>
        /// Focuses the editor behind the search box's first bar link; the item must already be
        /// placed on a bar, or Links[0] does not exist.
        /// </summary>
        private void SetFocusIntoNodeEditor()
        {
            ((txtSearch.Links[0] as BarEditItemLink).Editor as System.Windows.UIElement).Focus();
        }

        #endregion

        #region Methods

        #region Events

        private void InventoryPickerViewModel_EventOpenInvImagesForm(string partNumber)
        {
            InventoryImagesViewModel invImagesViewModel = new InventoryImagesViewModel();
            // Images are loaded before the window is built, because the InventoryImages
            // constructor calls ShowImages straight away.
            invImagesViewModel.InventoryImagesLoad(partNumber);
            var invImages = new InventoryImages(invImagesViewModel);
            // Shown without an owner, and its result is not used.
            invImages.ShowDialog();
        }

        private void _inventoryPickerViewModel_EventCategoryFilter()
        {
            // The filter window gets this picker's view model, so its choices act directly on the
            // picker's data.
            ItemCategoryFilter filter = new ItemCategoryFilter(_inventoryPickerViewModel);
            filter.ShowDialog();
        }

        /// <summary>
        /// Get Layout
        /// </summary>
        private void GetLayoutFromXML()
        {
            try
            {
                if (File.Exists(_inventoryPickerViewModel.LayoutPath))
                {
                    // If the saved layout cannot be restored, the file is deleted; the grid keeps
                    // its XAML layout for now, and the next open writes the default.
                    try { grdInv.RestoreLayoutFromXml(_inventoryPickerViewModel.LayoutPath); } catch { File.Delete(_inventoryPickerViewModel.LayoutPath);}
                }
                else
                {
                    // RestoreLayoutFromXml is given a path here, so the default layout text is
                    // written to disk before it is restored.
                    string layout = CommonResource.InvPickerDefaultLayout;

                    File.WriteAllText(_inventoryPickerViewModel.LayoutPath, layout);
                    grdInv.RestoreLayoutFromXml(_inventoryPickerViewModel.LayoutPath);
                }

                // Applied after the restore, so the view model's field names are the headers that
                // end up showing.
                SetOptionalFieldnames();
            }
            catch (Exception ex)
            {
                // Catches failures of the write or the header step, such as a LayoutPath folder
                // that does not exist.
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void InventoryPickerViewModel_EventOpenInvLocationPicker(string partNumber)
        {
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, false);
            // With the OK button hidden and Cancel labelled Done, the location picker is view-only
            // and its result is ignored.
            invLocationPickerViewModel.IsOkVisible = false;
            invLocationPickerViewModel.CancelText = "Done";
            invLocationPickerViewModel.WindowTitle = SystemVariables.InvLocationPickerTitle2;
            InvLocationPicker pick = new InvLocationPicker(invLocationPickerViewModel);
            pick.ShowDialog();
        }

        /// <summary>
        /// Inventory Picker Form
        /// </summary>
        /// <param name="isOk"></param>
        public void InventoryPickerViewModel_EventPickInventory(bool isOk)
        {
            // Setting DialogResult requires that this picker was opened with ShowDialog.
            DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// OnClosing
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // The layout is saved on every close, whether the user picked an item or cancelled.
            grdInv.SaveLayoutToXml(_inventoryPickerViewModel.LayoutPath);

            _inventoryPickerViewModel.EventPickInventory -= InventoryPickerViewModel_EventPickInventory;
            _inventoryPickerViewModel.EventOpenInvLocationPicker -= InventoryPickerViewModel_EventOpenInvLocationPicker;
            _inventoryPickerViewModel.EventOpenInvImagesForm -= InventoryPickerViewModel_EventOpenInvImagesForm;

            base.OnClosing(e);
        }

        #endregion

        #region Actions

        /// <summary>
        /// Toolbar Reset Default
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void BarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Resetting overwrites the saved file, restores from it and best-fits the columns,
                // so the next open also starts from the default.
                string layout = CommonResource.InvPickerDefaultLayout;

                File.WriteAllText(_inventoryPickerViewModel.LayoutPath, layout);
                grdInv.RestoreLayoutFromXml(_inventoryPickerViewModel.LayoutPath);
                grdInvTable.BestFitColumns();

                SetOptionalFieldnames();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        private void SetOptionalFieldnames()
        {
            try
            {
                // Needs at least six names. With five, for example, this returns and every header
                // keeps the text the layout gave it.
                if (_inventoryPickerViewModel.FieldNameList == null || _inventoryPickerViewModel.FieldNameList.Count < 6)
                {
                    return;
                }

                // Columns map to list positions one below their number: Field1 takes index 0 and
                // Field6 takes index 5.
                grdInv.Columns["Field1"].Header = _inventoryPickerViewModel.FieldNameList[0];
                grdInv.Columns["Field2"].Header = _inventoryPickerViewModel.FieldNameList[1];
                grdInv.Columns["Field3"].Header = _inventoryPickerViewModel.FieldNameList[2];
                grdInv.Columns["Field4"].Header = _inventoryPickerViewModel.FieldNameList[3];
                grdInv.Columns["Field5"].Header = _inventoryPickerViewModel.FieldNameList[4];
                grdInv.Columns["Field6"].Header = _inventoryPickerViewModel.FieldNameList[5];
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        #endregion

        #endregion

    }
}
