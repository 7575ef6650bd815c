/*
 * Lays out a point-of-sale profile screen as a grid of tiles and edits it. Each tile is a Border
 * kept in the view model's butonList: its ToolTip holds its creation cell as a Rect location, and
 * its Tag holds a ProfileItemEntity. Changing the grid size or sorting rebuilds ControlsGrid
 * through AddControl and CreateButton, which restore tile content from the view model's
 * ProfileItemEntities. Clicking a tile makes it SelectedBorder and loads its Tag into the view
 * model; shape, colour and image edits then rebuild that tile through SelectShape. Dragging across
 * MainContentGrid merges the covered cells into one spanning tile, while the span boxes and Delete
 * hide or restore the cells underneath.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Shapes;
using DevExpress.Xpf.Editors;
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.PointOfSale;
using Palladium.Reports;
using Palladium.ViewModels;
using Palladium.ViewModels.PointOfSale;
namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for ProfileAdd.xaml
    /// </summary>
    public partial class ProfileAdd : ViewBase
    {
        #region Prpperty
        /// <summary>
        /// Direction for the next Sort_Click. It starts ascending and flips after every sort, so
        /// repeated clicks alternate between ascending and descending order of tile names.
        /// </summary>
        private bool _isSortAscending = true;
        /// <summary>
        /// Gets or sets the _profile view model.
        /// </summary>
        /// <value>
        ///   Profile View Model
        /// </value>
        private ProfileViewModel _profileViewModel;
        /// <summary>
        /// Gets or sets the _selectedbutton.
        /// </summary>
        /// <value>
        ///   Selected Border
        /// </value>
        
        private Border _selectedbutton;
        /// <summary>
        /// Gets or sets the selected border.
        /// </summary>
        /// <value>
        /// The selected border.
        /// </value>
        
        private Border SelectedBorder
        {
            get
            {
                return _selectedbutton;
            }
            set
            {
                // Swapping the selection first gives the old tile the grid's "border" style, then
                // stores the new tile and gives it "borderSelected", so at most one tile shows the
                // selected style. Assigning null only removes the old highlight.
                if (_selectedbutton != null)
                {
                    _selectedbutton.Style = MainContentGrid.Resources["border"] as Style;
                }

                _selectedbutton = value;
                if (_selectedbutton != null)
                {
                    _selectedbutton.Style = MainContentGrid.Resources["borderSelected"] as Style;
                }
            }
        }
        #endregion
        /// <summary>
        /// Initializes a new instance of the <see cref="ProfileAdd" /> class.
        /// </summary>
        public ProfileAdd()
        {
            // Only builds the XAML. It leaves _profileViewModel unset, so every handler below that
            // reads the view model relies on the other constructor having run.
            InitializeComponent();
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="ProfileAdd" /> class.
        /// </summary>
        /// <param name="profileViewModel">The profile view model.</param>
        /// <param name="isEditForm">if set to <c>true</c> [is edit form].</param>
        
        public ProfileAdd(ProfileViewModel profileViewModel, bool isEditForm)
        {
            InitializeComponent();
            // Clearing the tile list first means AddControl never finds a leftover tile from an
            // earlier use of the same view model. GridTextBox_SelectionChanged and Sort_Click
            // refill the list.
            profileViewModel.butonList.Clear();
            _profileViewModel = profileViewModel;
            // A font size of 0 counts as unset and is shown as 12, the same fallback SelectShape
            // and CreateButton use when they build captions.
            cmbFontSize.Text = _profileViewModel.FontSize == 0 ? "12" : _profileViewModel.FontSize.ToString();
            // An empty family name is shown as Segoe UI in the combo box.
            cmbFontFamily.Text = string.IsNullOrEmpty(_profileViewModel.FontFamily)
                ? "Segoe UI"
                : _profileViewModel.FontFamily;
            // Unlike size and family, a missing font colour is written back to the view model as
            // black. This happens before DataContext is set, so bindings and later caption builds
            // read a real colour.
            _profileViewModel.FontColor = string.IsNullOrEmpty(_profileViewModel.FontColor) ? "#000000" : _profileViewModel.FontColor;
            // Bindings in the XAML resolve against the profile view model from here on.
            DataContext = _profileViewModel;
            // The view model drives the window through these five events: closing the form,
            // opening the inventory and profile pickers, and rebuilding or clearing the edit
            // fields. OnClosing removes the same five handlers.
            _profileViewModel.eventCloseAddForm += ProfileViewModel_eventCloseAddForm;
            _profileViewModel.EventOpenInventoryPickerForm += ProfileViewModel_EventOpenInventoryPickerForm;
            _profileViewModel.EventOpenProfileForm += _profileViewModel_EventOpenProfileForm;
            _profileViewModel.EventResetShape += _profileViewModel_EventResetShape;
            _profileViewModel.EventClearShape += _profileViewModel_EventClearShape;
            // The image navigator reports changes through eventDisplayLogo, which copies its
            // images into ProfileImages and rebuilds the selected tile.
            imgnavigator.eventDisplayLogo += Imgnavigator_eventDisplayLogo;
            // Fills the navigator with the view model's existing images, so an edited profile
            // opens with its saved pictures.
            EventSetupImages(_profileViewModel.ProfileImages);
        }
        /// <summary>
        /// Raises the <see cref="E:System.Windows.Window.Closing" /> event.
        /// </summary>
        /// <param name="e">A <see cref="T:System.ComponentModel.CancelEventArgs" /> that contains the event data. This event data indicates
        /// whether or not the window closes anyway, and, if not, why not.</param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model is passed in from outside, so detaching here stops it from calling
            // handlers on a window that has closed.
            _profileViewModel.eventCloseAddForm -= ProfileViewModel_eventCloseAddForm;
            _profileViewModel.EventOpenInventoryPickerForm -= ProfileViewModel_EventOpenInventoryPickerForm;
            _profileViewModel.EventOpenProfileForm -= _profileViewModel_EventOpenProfileForm;
            _profileViewModel.EventResetShape -= _profileViewModel_EventResetShape;
            _profileViewModel.EventClearShape -= _profileViewModel_EventClearShape;
            base.OnClosing(e);
        }
        /// <summary>
        /// Profile_s the view model_event close add form.
        /// </summary>
        private void ProfileViewModel_eventCloseAddForm()
        {
            // Raised by the view model when the form should close. Close runs OnClosing, which
            // unsubscribes the handlers.
            this.Close();
        }
        /// <summary>
        /// Profiles the view model_ event open inventory picker form.
        /// </summary>
        /// <returns></returns>
        private bool ProfileViewModel_EventOpenInventoryPickerForm()
        {
            try
            {
                // Builds a stock-only inventory picker. AutoSearch comes from the profile view
                // model, and the other arguments are passed exactly as written.
                InventoryPickerViewModel inventoryPickerViewmodel = new InventoryPickerViewModel((InventoryTypeFind)((int)InventoryFindType.OnlyStock), string.Empty, _profileViewModel.AutoSearch, false, null, string.Empty, true, false, string.Empty, false, false);
                // Sets the picker to multiple selection by using the enum's description text.
                inventoryPickerViewmodel.SelectionMode = ((SelectionType)SelectionType.Multiple).GetDescriptionAttribute(true);
                // OpenPicker is started without awaiting it. Its half-second delay lets ShowDialog
                // below open the picker window before InitializeData loads the picker's data.
                OpenPicker(inventoryPickerViewmodel);
                InventoryPicker formInventoryPicker = new InventoryPicker(inventoryPickerViewmodel);
                // ShowDialog blocks until the picker closes. Only a result of exactly true copies
                // the chosen items into the profile grid; false or null does nothing.
                bool? result = formInventoryPicker.ShowDialog();
                if (result == true)
                {
                    _profileViewModel.PopulateResultsToGrid(inventoryPickerViewmodel);
                }
            }
            catch (Exception exception)
            {
                // An exception from building or showing the picker goes to the application's error
                // dialog and does not leave this handler.
                Palladium.CustomControls.ErrorDialog.ShowDialog(exception, false);
            }

            // Returns false in every case, whether or not any items were picked.
            return false;
        }
        private async Task<bool> OpenPicker(InventoryPickerViewModel inventoryPickerViewmodel)
        {
            // The await resumes on the UI thread's context, so InitializeData runs on the
            // dispatcher while the modal picker's message loop is running.
            await Task.Delay(500);
            inventoryPickerViewmodel.InitializeData(false); 
            return true;
        }
        /// <summary>
        /// Handles the EventOpenProfileForm event of the _profileViewModel control.
        /// </summary>
        private void _profileViewModel_EventOpenProfileForm()
        {
            // Opens the profile picker modally on the same view model instance. The dialog result
            // is not checked.
            ProfilePicker formDevicePicker = new ProfilePicker(_profileViewModel);
            formDevicePicker.ShowDialog();
        }
        /// <summary>
        /// Handles the EditValueChanged event of the txtColumnspan control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        
        private void txtColumnspan_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            TextEdit txtColspan = sender as TextEdit;
            int colSpan;
            // Works only when a tile is selected and the text is a positive whole number. Empty,
            // non-numeric, zero or negative input leaves the span unchanged.
            if (SelectedBorder != null && int.TryParse(txtColspan.Text, out colSpan) && colSpan > 0)
            {
                int colvalue = Grid.GetColumn(SelectedBorder);
                int rowvalue = Grid.GetRow(SelectedBorder);
                // reqColumSpace is the last column the widened tile will cover, and reqRowSpace is
                // its last row under the current row span. For example, a tile at column 1, row 2
                // with row span 1 and a new column span of 3 covers columns 1 to 3 on row 2.
                int reqColumSpace = Math.Max(colvalue, 0) + Math.Max(colSpan, 1) - 1;
                int reqRowSpace = Math.Max(rowvalue, 0) + Grid.GetRowSpan(SelectedBorder) - 1;
                // ToList takes a snapshot of the matching tiles before any of them changes. The
                // test uses each tile's start cell only, and it excludes the selected tile itself.
                foreach (var button in _profileViewModel.butonList.Where(
                    a => Grid.GetColumn(a) <= reqColumSpace && Grid.GetRow(a) <= reqRowSpace && Grid.GetColumn(a) >= colvalue && Grid.GetRow(a) >= rowvalue && !a.Equals(SelectedBorder)).ToList())
                {
                    // A covered tile is hidden but stays in butonList, so SetBlankSpace can show
                    // it again when the span later shrinks.
                    button.Visibility = Visibility.Collapsed;

                    MainContentGrid.Children.Remove(button);
                }

                // The span is set only after the covered tiles are hidden. SetBlankSpace then
                // shows again any hidden tile that no tile covers any more, such as the two freed
                // cells when a span shrinks from 3 to 1.
                Grid.SetColumnSpan(SelectedBorder, colSpan);
                SetBlankSpace();
            }
        }

        /// <summary>
        /// Handles the EditValueChanged event of the txtRowspan control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        
        private void txtRowspan_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Works like the column-span handler, but along rows, and the covered tiles stay in
            // their grid.
            int rowSpan = 0;
            TextEdit rowText = sender as TextEdit;
            if (SelectedBorder != null && int.TryParse(rowText.Text, out rowSpan) && rowSpan > 0)
            {
                int colvalue = Grid.GetColumn(SelectedBorder);
                int rowvalue = Grid.GetRow(SelectedBorder);
                int reqColumSpace = Math.Max(colvalue, 0) + Grid.GetColumnSpan(SelectedBorder) - 1;
                // For example, a tile at row 0, column 2 with column span 2 and a new row span of
                // 2 hides the tiles that start in rows 0 to 1 and columns 2 to 3.
                int reqRowSpace = Math.Max(rowvalue, 0) + Math.Max(rowSpan, 1) - 1;
                foreach (var button in _profileViewModel.butonList.Where(a => Grid.GetColumn(a) <= reqColumSpace && Grid.GetRow(a) <= reqRowSpace && Grid.GetColumn(a) >= colvalue && Grid.GetRow(a) >= rowvalue && !a.Equals(SelectedBorder)).ToList())
                {
                    button.Visibility = Visibility.Collapsed;
                }
                // Setting the span after hiding, then calling SetBlankSpace, keeps covered cells
                // hidden and brings back the ones that are freed.
                Grid.SetRowSpan(SelectedBorder, rowSpan);
                SetBlankSpace();
            }
        }

        /// <summary>
        /// Handles the EditValueChanged event of the BackgroundColor control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        
        private void BackgroundColor_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // The Shape and Button branches match only tiles whose direct child is that control.
            // Tiles built by SelectShape or CreateButton hold a Grid, so for them the new colour
            // comes through ResetShape: CreateChild paints the rebuilt shape with
            // ForeColorPickerBackground.
            if (SelectedBorder != null)
            {
                if (SelectedBorder.Child is Shape shape)
                {
                    shape.Fill = new SolidColorBrush(ForeColorPickerBackground.Color);
                }

                if (SelectedBorder.Child is Button btn)
                {
                    btn.Background = new SolidColorBrush(ForeColorPickerBackground.Color);
                }
                ResetShape();
            }
        }

        /// <summary>
        /// Handles the EditValueChanged event of the FontColor control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        
        private void FontColor_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Recolours the caption of every tile whose child is a Grid with at least two
            // children; index 1 is the TextBlock that SelectShape and CreateButton add. Empty
            // cells fail the child-count test and are skipped. Captions built later take their
            // colour from the view model's FontColor.
            foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock) && (control.Child as Grid)?.Children.Count > 1))
            {
                (((((Border)control).Child as Grid).Children[1]) as TextBlock).Foreground = new SolidColorBrush(cmbFontColor.Color);
            }
            
        }
        
        /// <summary>
        /// Handles the EventClearShape event of the _profileViewModel control.
        /// </summary>
        private void _profileViewModel_EventClearShape()
        {
            // Resets the edit fields to the defaults for a new tile: no image, no profile name or
            // item, a white background and the first shape in the list. The selected tile itself
            // is not rebuilt here.
            _profileViewModel.IsImageVisible = false;
            _profileViewModel.ProfileName = string.Empty;
            _profileViewModel.ItemID = string.Empty;
            _profileViewModel.ItemBackground = "#FFFFFF";
            _profileViewModel.SelectedShape = _profileViewModel.ShapeTypeList.FirstOrDefault();
        }
        /// <summary>
        /// Handles the SelectionChanged event of the GridTextBox control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        
        private void GridTextBox_SelectionChanged(object sender, EditValueChangedEventArgs e)
        {
            // Rebuilds only when both the row count and the column count are non-zero, so a size
            // that is only half entered leaves the current grid alone.
            if (_profileViewModel.ScreenGridRow != 0 && _profileViewModel.ScreenGridCol != 0)
            {
                // Creation Grid
                int itemRow = _profileViewModel.ScreenGridRow;
                int itemColumn = _profileViewModel.ScreenGridCol;
                // Children, definitions and butonList are cleared together. AddControl therefore
                // builds every cell again through CreateButton, which restores saved content from
                // ProfileItemEntities.
                ControlsGrid.Children.Clear();
                ControlsGrid.ColumnDefinitions.Clear();
                ControlsGrid.RowDefinitions.Clear();
                _profileViewModel.butonList.Clear();
                // One equal star row and one equal star column are added for each count, so every
                // cell gets the same share of the grid.
                for (int i = 0; i < itemRow; i++)
                {
                    ControlsGrid.RowDefinitions.Add(new RowDefinition());
                }

                for (int i = 0; i < itemColumn; i++)
                {
                    ControlsGrid.ColumnDefinitions.Add(new ColumnDefinition());
                }

                // Cells are filled column by column. With 2 rows and 3 columns, the calls run
                // (0,0), (0,1), (1,0), (1,1), (2,0), (2,1) as (column, row), six tiles in all.
                for (int c = 0; c < itemColumn; c++)
                {
                    for (int r = 0; r < itemRow; r++)
                    {
                        AddControl(c, r);
                    }
                }
            }
        }
        /// <summary>
        /// Handles the SelectionChanged event of the ShapeCombobox control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Controls.SelectionChangedEventArgs"/> instance containing the event data.</param>
        
        private void ShapeCombobox_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Selected Shapes
            if (SelectedBorder != null && shapeCombobox.SelectedItem != null)
            {
                // This is the item-mode shape combo; ProfileShapeCombobox does the same for menu
                // tiles. ResetShape picks between the two using IsButtonViewVisible.
                CustomShapes selectedShapes = shapeCombobox.SelectedItem as CustomShapes;
                Border border = SelectedBorder;
                SelectShape(border, selectedShapes);
            }
        }
        /// <summary>
        /// Handles the SelectionChanged event of the ProfileShapeCombobox control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Controls.SelectionChangedEventArgs"/> instance containing the event data.</param>
        
        private void ProfileShapeCombobox_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Selected Shapes
            if (SelectedBorder != null && ProfileShapeCombobox.SelectedItem != null)
            {
                // The menu-mode counterpart of ShapeCombobox_SelectionChanged. It rebuilds the
                // selected tile with the chosen shape.
                CustomShapes selectedShapes = ProfileShapeCombobox.SelectedItem as CustomShapes;
                Border border = SelectedBorder;
                SelectShape(border, selectedShapes);
            }
        }
        /// <summary>
        /// Selects the shape.
        /// </summary>
        /// <param name="border">The border.</param>
        /// <param name="selectedShapes">The selected shapes.</param>
        private void SelectShape(Border border, CustomShapes selectedShapes)
        {
            // A tile is rebuilt only when it has something to show: an item ID in item view, or a
            // profile name in menu view. Otherwise the border keeps its current child and Tag.
            bool isImageOrProfileAssigned = true;
            if (_profileViewModel.IsButtonViewVisible)
            {
                isImageOrProfileAssigned = !string.IsNullOrEmpty(_profileViewModel.ItemID);
            }
            else
            {
                isImageOrProfileAssigned = !string.IsNullOrEmpty(_profileViewModel.ProfileName);
            }

            if (isImageOrProfileAssigned)
            {
                // CreateChild returns a new shape of the combo's type each time, filled and
                // stroked with the background picker colour.
                FrameworkElement shapecontrol = CreateChild(selectedShapes.Shape.GetType()) as FrameworkElement;
                Shape shape = shapecontrol as Shape;
                // With images turned on, the item's picture replaces the fill, scaled uniformly to
                // fit inside the shape.
                if (!string.IsNullOrEmpty(_profileViewModel.ItemID) && _profileViewModel.IsImageVisible)
                {
                    ImageBrush theImageBrush = new ImageBrush();
                    theImageBrush.ImageSource = _profileViewModel.GetItemImageByPartName(_profileViewModel.ItemID);
                    theImageBrush.Stretch = Stretch.Uniform;
                    shape.Fill = theImageBrush;
                }
                // In menu view with a non-zero linked profile, the linked menu's default image is
                // used. Because this block runs after the item-image block, it wins when both
                // conditions hold.
                if (!_profileViewModel.IsButtonViewVisible && _profileViewModel.IsImageVisible && _profileViewModel.LinkProfileID != 0)
                {
                    ImageBrush theImageBrush = new ImageBrush();
                    theImageBrush.ImageSource = _profileViewModel.GetMenuDefaultImage(_profileViewModel.LinkProfileID);
                    theImageBrush.Stretch = Stretch.Uniform;
                    shape.Fill = theImageBrush;
                }

                Type selectedShapeType = shape.GetType();
                TextBlock txt = new TextBlock();
                txt.Text = string.Empty;
                // Item view shows the item's description, looked up by its ID; menu view shows the
                // profile name.
                if (_profileViewModel.IsButtonViewVisible && _profileViewModel.ItemID != null)
                {
                    txt.Text = _profileViewModel.GetItemDescriptionByPartName(_profileViewModel.ItemID);
                }
                else
                {
                    txt.Text = _profileViewModel.ProfileName;
                }
                
                txt.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
                txt.VerticalAlignment = System.Windows.VerticalAlignment.Center;
                txt.TextWrapping = TextWrapping.Wrap;
                // A font size of 0 falls back to 12, as in the constructor. An empty family gives
                // a default FontFamily.
                txt.FontSize = _profileViewModel.FontSize == 0 ? 12 : _profileViewModel.FontSize;
                txt.FontFamily = !string.IsNullOrEmpty(_profileViewModel.FontFamily) ?
                                                 new FontFamily(_profileViewModel.FontFamily) :
                                                  new FontFamily();

                // The content grid is inset by 15 on every side.
                Grid stackPanel = new Grid
                {
                    Margin = new System.Windows.Thickness { Bottom = 15, Left = 15, Right = 15, Top = 15 },
                    HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch,
                    VerticalAlignment = System.Windows.VerticalAlignment.Stretch,
                };

                stackPanel.ColumnDefinitions.Add(new ColumnDefinition() { Width = new System.Windows.GridLength(.5, System.Windows.GridUnitType.Star) });
                // With images on, the grid has two star rows in a 7:3 ratio, picture above and
                // caption below. Without images it has no row definitions, so both row indices
                // land in the single row and the caption sits over the shape.
                if (_profileViewModel.IsImageVisible)
                {
                    stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(7, System.Windows.GridUnitType.Star) });
                    stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(3, System.Windows.GridUnitType.Star) });
                }
                // The view model's font colour takes priority. Only an empty colour uses
                // ContrastColor against the tile background, and the constructor sets FontColor to
                // black when it is empty.
                if (!string.IsNullOrEmpty(_profileViewModel.FontColor))
                {
                    Color FontColor = (Color)ColorConverter.ConvertFromString(_profileViewModel.FontColor);
                    txt.Foreground = new SolidColorBrush(FontColor);
                }
                else
                {
                    Color backClr = (Color)ColorConverter.ConvertFromString(_profileViewModel.ItemBackground);
                    txt.Foreground = new SolidColorBrush(ContrastColor(backClr));
                }
                // The shape is child 0 and the caption is child 1. The font-size, font-family and
                // font-colour handlers find the caption by that index.
                stackPanel.Children.Add(shapecontrol);
                stackPanel.Children.Add(txt);
                Grid.SetRow(shapecontrol, 0);
                Grid.SetRow(txt, 1);
                // Rectangles sit on a border painted with ItemBackground; every other shape sits
                // on white. Both cases round all four corners by 15.
                if (selectedShapeType == typeof(Rectangle))
                {


                    border.Background = new SolidColorBrush((Color)ColorConverter.ConvertFromString(_profileViewModel.ItemBackground));
                    border.CornerRadius = new System.Windows.CornerRadius { BottomLeft = 15, BottomRight = 15, TopLeft = 15, TopRight = 15 };
                }
                else
                {
                    border.Background = new SolidColorBrush(Colors.White);
                    border.CornerRadius = new System.Windows.CornerRadius { BottomLeft = 15, BottomRight = 15, TopLeft = 15, TopRight = 15 };
                }
                border.Child = stackPanel;

                // The Tag records what was built so the tile can be selected, sorted and saved
                // again. In menu mode the item fields are blanked, and in item mode the profile
                // fields are. ItemShape holds the shape type's full name, which selection matches
                // against ShapeTypeList.
                border.Tag = new ProfileItemEntity()
                {
                    ItemID = _profileViewModel.IsButtonViewVisible ? _profileViewModel.ItemID : string.Empty,
                    ProfileName = _profileViewModel.IsButtonViewVisible ? string.Empty : _profileViewModel.ProfileName,
                    IsButtonType = _profileViewModel.IsButtonViewVisible,
                    LinkProfileID = _profileViewModel.IsButtonViewVisible ? 0 : _profileViewModel.LinkProfileID,
                    IsImageVisible = _profileViewModel.IsImageVisible,
                    ItemBackground = _profileViewModel.ItemBackground,
                    ItemShape = selectedShapeType.FullName
                };
            }
        }

        /// <summary>
        /// Drag state shared by the three Grid mouse handlers. It is set on press and cleared on
        /// release, and mouseDownPos holds the press point in MainContentGrid coordinates.
        /// </summary>
        private bool mouseDown = false;
        private Point mouseDownPos;
        /// <summary>
        /// Handles the MouseDown event of the Grid control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Input.MouseButtonEventArgs"/> instance containing the event data.</param>
        private void Grid_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Capturing the mouse keeps move and release events coming to MainContentGrid even
            // when the pointer leaves it during the drag. Grid_MouseUp releases the capture.
            mouseDown = true;
            mouseDownPos = e.GetPosition(MainContentGrid);
            MainContentGrid.CaptureMouse();

            // The selection box first snaps to the tile under the press point. If no tile contains
            // that point, the box keeps its previous position and size but is still shown.
            FrameworkElement firstelement = _profileViewModel.butonList.FirstOrDefault(a => GetAbsolutePlacement(a).Contains(mouseDownPos));
            if (firstelement != null)
            {
                var rect = GetAbsolutePlacement(firstelement);
                Canvas.SetLeft(selectionBox, rect.X);
                Canvas.SetTop(selectionBox, rect.Y);
                selectionBox.Width = rect.Width;
                selectionBox.Height = rect.Height;

            }
            selectionBox.Visibility = Visibility.Visible;
        }
        /// <summary>
        /// Handles the MouseMove event of the Grid control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Input.MouseEventArgs"/> instance containing the event data.</param>
        
        private void Grid_MouseMove(object sender, System.Windows.Input.MouseEventArgs e)
        {
            if (mouseDown)
            {
                // The drag rectangle spans from the press point to the current point. The Rect
                // constructor orders the corners, so dragging up or left also works.
                var mousePos = e.GetPosition(MainContentGrid);
                var mouseRect = new Rect(mouseDownPos, mousePos);

                // Each tile's placement is computed again from screen positions, and only tiles
                // that touch the drag rectangle are kept.
                var intersectingGridControls = _profileViewModel.butonList.Where(a => GetAbsolutePlacement(a).IntersectsWith(mouseRect)).Select(a => GetAbsolutePlacement(a));
                if (intersectingGridControls != null && intersectingGridControls.Any())
                {
                    // Starting from the first touched tile, each tile not already inside the box
                    // is added with Union, which enlarges that local Rect in place. For example,
                    // tiles at (0,0,100,50) and (100,0,100,50) give (0,0,200,50).
                    var firstborder = intersectingGridControls.FirstOrDefault();

                    foreach (var item in intersectingGridControls)
                    {
                        if (!firstborder.Contains(item))
                        {
                            firstborder.Union(item);
                        }
                    }

                    // The selection box is moved and resized to the combined rectangle. Moves that
                    // touch no tile leave the box where it was.
                    Canvas.SetLeft(selectionBox, firstborder.X);
                    Canvas.SetTop(selectionBox, firstborder.Y);
                    selectionBox.Width = firstborder.Width;
                    selectionBox.Height = firstborder.Height;
                }
            }
        }
        /// <summary>
        /// Handles the MouseUp event of the Grid control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Input.MouseButtonEventArgs"/> instance containing the event data.</param>
        
        private void Grid_MouseUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // A release that did not start with a press on this grid is ignored.
            if (!mouseDown)
            {
                return;
            }
            
            mouseDown = false;
            MainContentGrid.ReleaseMouseCapture();
            
            // A selection box under 5 units high or wide merges nothing. Mouse capture has already
            // been released at this point.
            var rect = GetAbsolutePlacement(selectionBox);
            if (rect.Height < 5 || rect.Width < 5)
            {
                return;
            }

            // Shrinking the box by 1 at the top and left and by 2 at the bottom and right keeps
            // tiles that only touch its edges out of the test. For example, (0,0,200,50) becomes
            // (1,1,197,47).
            rect.X = rect.X + 1;
            rect.Y = rect.Y + 1;
            rect.Width = rect.Width - 3;
            rect.Height = rect.Height - 3;
            
            var intersectingGridControls = new List<FrameworkElement>();

            intersectingGridControls = _profileViewModel.butonList.Where(a => rect.IntersectsWith(GetAbsolutePlacement(a))).ToList();

            // Tiles are grouped by their creation column (ToolTip X) and row (ToolTip Y). The
            // number of distinct columns becomes the column span and the number of distinct rows
            // the row span, so a box over a block of 2 rows by 3 columns gives column span 3 and
            // row span 2.
            List<List<FrameworkElement>> intersectedWidthButtons = intersectingGridControls.GroupBy(a => ((Rect)a.ToolTip).X).Select(grp => grp.ToList()).ToList();
            List<List<FrameworkElement>> intersectedHeightButtons = intersectingGridControls.GroupBy(a => ((Rect)a.ToolTip).Y).Select(grp => grp.ToList()).ToList();
            // The first touched tile in butonList order becomes the merged tile. Because the list
            // is filled column by column, that is the top tile of the leftmost column.
            var firstborder = intersectingGridControls.FirstOrDefault();

            // Math.Max keeps both spans at least 1 when no tile was touched.
            int computedColumnSpan = Math.Max(intersectedWidthButtons.Count, 1);
            int computedRowSpan = Math.Max(intersectedHeightButtons.Count, 1);

            // Another tile in the area that already spans several rows must be reset first.
            // Declining the prompt abandons the rest of the merge. Accepting resets that tile to 1
            // x 1 and removes it from butonList.
            foreach (List<FrameworkElement> list in intersectedWidthButtons)
            {
                var checkSpan = list.FirstOrDefault(a => Grid.GetRowSpan(a) > 1 && !a.Equals(firstborder));
                if (checkSpan != null)
                {
                    if (MessageBox.Show("Want to remove Previous RowSpan?", "Warning", MessageBoxButton.YesNo) !=
                        MessageBoxResult.Yes)
                    {
                        return;
                    }
                    
                    Grid.SetRowSpan(checkSpan, 1);
                    Grid.SetColumnSpan(checkSpan, 1);
                    _profileViewModel.butonList.Remove(checkSpan);
                }
            }

            // Runs the same check over the row groups with a different prompt. A tile already
            // reset by the first loop no longer spans several rows, so it is not asked about
            // twice.
            foreach (List<FrameworkElement> list in intersectedHeightButtons)
            {
                var checkSpan = list.FirstOrDefault(a => Grid.GetRowSpan(a) > 1 && !a.Equals(firstborder));
                if (checkSpan != null)
                {
                    if (MessageBox.Show("Want to remove Previous ColumnSpan?", "Warning", MessageBoxButton.YesNo) != MessageBoxResult.Yes)
                    {
                        return;
                    }

                    Grid.SetRowSpan(checkSpan, 1);
                    Grid.SetColumnSpan(checkSpan, 1);
                    _profileViewModel.butonList.Remove(checkSpan);
                }
            }

            // The merged tile takes the computed spans. Every other touched tile is hidden but
            // stays in ControlsGrid and, unless it was reset above, in butonList.
            Grid.SetColumnSpan(firstborder, computedColumnSpan);
            Grid.SetRowSpan(firstborder, computedRowSpan);
            foreach (FrameworkElement button in intersectingGridControls)
            {
                if (!button.Equals(firstborder))
                {
                    button.Visibility = Visibility.Collapsed;
                }  
            }

            // Selecting the merged tile refreshes the span boxes and the view model fields. The
            // handler never reads its event argument, so passing null is harmless.
            ButtonBorder_PreviewMouseLeftButtonDown(firstborder, null);
        }
        /// <summary>
        /// Adds the control.
        /// </summary>
        /// <param name="columnIndex">Index of the column.</param>
        /// <param name="rowIndex">Index of the row.</param>
        private void AddControl(int columnIndex, int rowIndex)
        {
            // A tile is reused only when butonList already holds one whose ToolTip location
            // matches this cell. Both callers clear the list first, so in practice each call
            // creates a new tile.
            FrameworkElement control = _profileViewModel.butonList.FirstOrDefault(a => ((((Rect)a.ToolTip).Location.X == columnIndex) && (((Rect)a.ToolTip).Location.Y == rowIndex)));
            if (control == null)
            {
                // Create New
                control = CreateButton(columnIndex, rowIndex);
                _profileViewModel.butonList.Add(control);
            }
           
            // Each tile becomes a child of ControlsGrid. Its Grid.Column and Grid.Row attached
            // values place it in the cell.
            ControlsGrid.Children.Add(control);
        }
        /// <summary>
        /// Creates the child.
        /// </summary>
        /// <param name="type">The type.</param>
        /// <returns></returns>
        private FrameworkElement CreateChild(Type type)
        {
            // A Button type gets a plain captioned button. Any other type must be a Shape with a
            // parameterless constructor, and it is created through reflection.
            if (type == typeof(Button))
            {
                FrameworkElement el = new Button()
                {
                    Content = "Button"
                };
                return el;
            }

            Shape child = Activator.CreateInstance(type) as Shape;
            // Rectangle and Ellipse first get their own brushes, and Polygon gets a unit right
            // triangle with corners (0,0), (0,1) and (1,1). The shared lines after this block then
            // repaint fill and stroke with the background picker colour for every shape.
            if (type == typeof(Rectangle))
            {
                (child as Rectangle).Stroke = Brushes.Black;
                (child as Rectangle).Fill = Brushes.SkyBlue;
            }
            else if (type == typeof(Ellipse))
            {
                (child as Ellipse).Fill = new SolidColorBrush(ForeColorPickerBackground.Color);
                (child as Ellipse).Stroke = new SolidColorBrush(ForeColorPickerBackground.Color);
            }
            else if (type == typeof(Polygon))
            {
                var triangle = child as Polygon;
                var points = new PointCollection();
                points.Add(new Point(0, 0));
                points.Add(new Point(0, 1));
                points.Add(new Point(1, 1));
                triangle.Points = points;
            }

            child.Fill = new SolidColorBrush(ForeColorPickerBackground.Color);
            child.Stroke = new SolidColorBrush(ForeColorPickerBackground.Color);
            // Stretch.Fill scales the unit triangle and the other shapes to fill whatever space
            // the content grid gives them.
            child.Stretch = Stretch.Fill;
            return child;
        }
        /// <summary>
        /// Creates the button.
        /// </summary>
        /// <param name="colIndex">Index of the col.</param>
        /// <param name="rowIndex">Index of the row.</param>
        /// <returns></returns>
        private FrameworkElement CreateButton(int colIndex, int rowIndex)
        {

            // The ToolTip holds the cell the tile was created for as a Rect location (X is the
            // column, Y the row). Merge, delete and AddControl read it back as the tile's
            // identity, while Grid.Column and Grid.Row hold its live position.
            Border border = new Border()
            {
                ToolTip = new Rect() { Location = new Point(colIndex, rowIndex) }
            };
            Grid.SetColumn(border, colIndex);
            Grid.SetRow(border, rowIndex);
            Grid.SetColumnSpan(border, 1);
            Grid.SetRowSpan(border, 1);
            border.HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch;
            border.VerticalAlignment = System.Windows.VerticalAlignment.Stretch;
            border.BorderThickness = new Thickness(.5);
            border.BorderBrush = new SolidColorBrush(Colors.Silver);
            // Each tile selects itself on a left press during the tunnelling preview phase.
            border.PreviewMouseLeftButtonDown += ButtonBorder_PreviewMouseLeftButtonDown;
            // Dragging something over a tile sets its outline thickness to 2.
            border.DragOver += Border_DragOver;
            // When ProfileItemEntities has a saved entry for this cell, the entry's spans, shape,
            // image or colour, and caption are restored. A null view model, a null list or no
            // match leaves an empty 1 x 1 tile with no child and no Tag.
            var profileList = _profileViewModel?.ProfileItemEntities?.FirstOrDefault(a => a.ItemCol == colIndex && a.ItemRow == rowIndex);
            if (profileList != null)
            {
                Grid.SetColumnSpan(border, profileList.ItemColSpan);
                Grid.SetRowSpan(border, profileList.ItemRowSpan);

                // GetInstance turns the stored shape type name back into an object, and that
                // object's runtime type selects which shape CreateChild makes.
                Type selectedShapeType = _profileViewModel.GetInstance(profileList.ItemShape).GetType();
                FrameworkElement shapecontrol = CreateChild(selectedShapeType) as FrameworkElement;
                Shape shape = shapecontrol as Shape;
                // Item tiles take their picture from the item and menu tiles from the linked
                // menu's default image. Without images, fill and stroke both use the saved
                // background colour.
                if (profileList.IsImageVisible)
                {
                    ImageBrush theImageBrush = new ImageBrush();
                    if (profileList.IsButtonType)
                    {
                        theImageBrush.ImageSource = _profileViewModel.GetItemImageByPartName(profileList.ItemID);
                    }
                    else
                    {
                        theImageBrush.ImageSource = _profileViewModel.GetMenuDefaultImage(profileList.LinkProfileID);
                    }
                    theImageBrush.Stretch = Stretch.Uniform;
                    shape.Fill = theImageBrush;

                }
                else
                {
                    var background = (Color)ColorConverter.ConvertFromString(profileList.ItemBackground);
                    shape.Fill = new SolidColorBrush(background);
                    shape.Stroke = new SolidColorBrush(background);
                }
                TextBlock txt = new TextBlock();
                txt.Text = string.Empty;
                if (profileList.IsButtonType && profileList.ItemID != null)
                {
                    txt.Text = _profileViewModel.GetItemDescriptionByPartName(profileList.ItemID);
                }
                else
                {
                    txt.Text = profileList.ProfileName;
                }

                txt.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
                txt.VerticalAlignment = System.Windows.VerticalAlignment.Center;
                txt.TextWrapping = TextWrapping.Wrap;
                // Caption font size and family come from the view model, with the same fallbacks
                // as in SelectShape.
                txt.FontSize = _profileViewModel.FontSize == 0 ? 12 : _profileViewModel.FontSize;
                txt.FontFamily = !string.IsNullOrEmpty(_profileViewModel.FontFamily) ?
                                                 new FontFamily(_profileViewModel.FontFamily) :
                                                  new FontFamily();

                Grid stackPanel = new Grid
                {
                    Margin = new System.Windows.Thickness { Bottom = 15, Left = 15, Right = 15, Top = 15 },
                    HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch,
                    VerticalAlignment = System.Windows.VerticalAlignment.Stretch,
                };
                // Same layout as in SelectShape, except that the image rows use an 8:2 ratio here
                // instead of 7:3.
                stackPanel.ColumnDefinitions.Add(new ColumnDefinition() { Width = new System.Windows.GridLength(.5, System.Windows.GridUnitType.Star) });
                if (profileList.IsImageVisible)
                {
                    stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(8, System.Windows.GridUnitType.Star) });
                    stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(2, System.Windows.GridUnitType.Star) });
                }
                
                // The view model's font colour takes priority. An empty one uses black or white
                // text, whichever contrasts with the saved background.
                if (!string.IsNullOrEmpty(_profileViewModel.FontColor))
                {
                    Color FontColor = (Color)ColorConverter.ConvertFromString(_profileViewModel.FontColor);
                    txt.Foreground = new SolidColorBrush(FontColor);
                }
                else
                {
                    Color backClr = (Color)ColorConverter.ConvertFromString(profileList.ItemBackground);
                    txt.Foreground = new SolidColorBrush(ContrastColor(backClr));
                }

                stackPanel.Children.Add(shapecontrol);
                stackPanel.Children.Add(txt);
                Grid.SetRow(shapecontrol, 0);
                Grid.SetRow(txt, 1);
                // Rectangles sit on the saved background colour and other shapes on white, with
                // corners rounded by 15.
                if (selectedShapeType == typeof(Rectangle))
                {
                    border.Background = new SolidColorBrush((Color)ColorConverter.ConvertFromString(profileList.ItemBackground));
                    border.CornerRadius = new System.Windows.CornerRadius { BottomLeft = 15, BottomRight = 15, TopLeft = 15, TopRight = 15 };
                }
                else
                {
                    border.Background = new SolidColorBrush(Colors.White);
                    border.CornerRadius = new System.Windows.CornerRadius { BottomLeft = 15, BottomRight = 15, TopLeft = 15, TopRight = 15 };
                }
                border.Child = stackPanel;
                // The saved entity object itself becomes the Tag, not a copy, because
                // ProfileItemEntity is a class. Later edits through the Tag, as in Sort_Click,
                // change the same object held in ProfileItemEntities.
                border.Tag = profileList;
            }

            return border;
        }
        /// <summary>
        /// Contrasts the color.
        /// </summary>
        /// <param name="color">The color.</param>
        /// <returns></returns>
        private Color ContrastColor(Color color)
        {
            // Adds the three channels (0 to 765) and returns black above 382, about half,
            // otherwise white. For example, #FFFF00 adds up to 510 and gets black text, and
            // #0000FF adds up to 255 and gets white. Alpha is ignored.
            double y = color.R + color.G + color.B;
            return y > 382 ? Colors.Black : Colors.White;
        }

        private void Border_DragOver(object sender, System.Windows.DragEventArgs e)
        {
            (sender as Border).BorderThickness = new Thickness(2);
        }
        /// <summary>
        /// Handles the PreviewMouseLeftButtonDown event of the ButtonBorder control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        
        private void ButtonBorder_PreviewMouseLeftButtonDown(object sender, RoutedEventArgs e)
        {
            // Selecting Control
            Border border = sender as Border;
            // Assigning SelectedBorder moves the selected style from the old tile to this one
            // through the property setter.
            SelectedBorder = border;
            // A direct Shape or Button child copies its solid fill into both background pickers.
            // Tiles built here hold a Grid, so they skip both branches. A tile with no child
            // instead resets the view model fields to the defaults for a new tile.
            if (border.Child != null)
            {
                if (border.Child is Shape shape)
                {
                    if (shape.Fill.GetType() == typeof(SolidColorBrush))
                    {
                        ForeColorPickerBackground.Color = ForeColorPickerLinkBackground.Color = ((SolidColorBrush)shape.Fill).Color;
                    }
                }
                else if (border.Child is Button btn)
                {
                    if (btn.Background.GetType() == typeof(SolidColorBrush))
                    {
                        ForeColorPickerBackground.Color = ForeColorPickerLinkBackground.Color = ((SolidColorBrush)btn.Background).Color;
                    }
                }
            }
            else
            {
                _profileViewModel.ButtonType = _profileViewModel.ButtonTypeList.FirstOrDefault();
                _profileViewModel.IsImageVisible = false;
                _profileViewModel.ProfileName = string.Empty;
                _profileViewModel.ItemID = string.Empty;
                _profileViewModel.ItemBackground = "#FFFFFF";
                _profileViewModel.SelectedShape = _profileViewModel.ShapeTypeList.FirstOrDefault();
            }

            // The item and menu span boxes both show the tile's current spans, for example "2" and
            // "1" for a tile merged across two columns.
            txtButtonColumnspan.Text = txtLinkColumnpan.Text = Convert.ToString(Grid.GetColumnSpan(SelectedBorder));
            txtButtonRowspan.Text = txtLinkRowspan.Text = Convert.ToString(Grid.GetRowSpan(SelectedBorder));
            // Setting Control Propery
            if (border.Child != null && border.Child.GetType() != typeof(TextBlock) && border.Tag != null)
            {
                // For a built tile, the view model is filled from its Tag. ProfileName and ItemID
                // are cleared before mode, shape, image flag and background are set. Only the
                // field that matches the tile type is written back at the end. A shape name with
                // no match in ShapeTypeList sets SelectedShape to null.
                ProfileItemEntity profileItemEntity = border.Tag as ProfileItemEntity;
                _profileViewModel.ProfileName = string.Empty;
                _profileViewModel.ItemID = string.Empty;
                _profileViewModel.ButtonType = profileItemEntity.IsButtonType ? "Item" : "Menu";
                _profileViewModel.SelectedShape = _profileViewModel.ShapeTypeList.Where(s => s.Shape.GetType().FullName == profileItemEntity.ItemShape).FirstOrDefault();
                _profileViewModel.IsButtonViewVisible = profileItemEntity.IsButtonType;
                _profileViewModel.IsImageVisible = profileItemEntity.IsImageVisible;
                _profileViewModel.ItemBackground = profileItemEntity.ItemBackground;
                _profileViewModel.ProfileName = profileItemEntity.IsButtonType ? string.Empty : profileItemEntity.ProfileName;
                _profileViewModel.ItemID = profileItemEntity.IsButtonType ? profileItemEntity.ItemID : string.Empty;
            }
        }

        /// <summary>
        /// Sets the blank space.
        /// </summary>
        public void SetBlankSpace()
        {
            // Shows hidden tiles that no other tile in butonList covers any more. A hidden tile at
            // (column, row) becomes visible when no other tile's span includes that cell, as
            // tested by IsControlExist. For example, after a span shrinks from 3 to 1, the tiles
            // in the two freed columns reappear.
            foreach (var btn in _profileViewModel.butonList)
            {
                int colValue = Grid.GetColumn(btn);
                int rowValue = Grid.GetRow(btn);
                int ContrColSpan = Grid.GetColumnSpan(btn);
                int ContrRoSpan = Grid.GetRowSpan(btn);
                int reqColumSpace = Math.Max(colValue, 0) + Math.Max(Grid.GetColumnSpan(SelectedBorder), 1) - 1;
                int reqRowSpace = Math.Max(rowValue, 0) + Math.Max(ContrRoSpan, 1) - 1;
                if (btn.Visibility == Visibility.Collapsed)
                {
                    // The column-or-row filter only narrows the candidates, and IsControlExist
                    // decides real coverage. Hidden tiles count as covering too, so a hidden tile
                    // still spanning the cell keeps it hidden.
                    var list = _profileViewModel.butonList.Where(a => ((Grid.GetColumn(a) <= colValue || Grid.GetRow(a) <= rowValue) && IsControlExist(a, colValue, rowValue)) && !a.Equals(btn)).ToList();
                    if (list.Count == 0)
                    {
                        btn.Visibility = Visibility.Visible;
                    }
                }
            }
        }
        /// <summary>
        /// Determines whether [is control exist] [the specified button].
        /// </summary>
        /// <param name="button">The button.</param>
        /// <param name="col">The col.</param>
        /// <param name="row">The row.</param>
        /// <returns></returns>
        public Boolean IsControlExist(FrameworkElement button, int col, int row)
        {
            // Returns true when the button's area contains the cell (col, row). The area runs from
            // its row to row + rowspan - 1 and from its column to column + columnspan - 1. For
            // example, a tile at column 1, row 0 with column span 2 and row span 3 covers columns
            // 1 to 2 and rows 0 to 2, so (2,2) is true and (3,0) is false.
            var buttonCol = Grid.GetColumn(button);
            var buttonColSpan = Grid.GetColumnSpan(button);
            var buttonRow = Grid.GetRow(button);
            var buttonRowSpan = Grid.GetRowSpan(button);

            var rowIndex = row;
            var colIndex = col;

            var btnRow = Grid.GetRow(button);
            var btnCol = Grid.GetColumn(button);
            var btnRowSpan = Grid.GetRowSpan(button) + btnRow;
            var btnColSpan = Grid.GetColumnSpan(button) + btnCol;

            var isMatchinFound = false;
            var deepSearchFound = false;
            // The two loops amount to range checks: the row must satisfy btnRow <= row < btnRow +
            // rowSpan, and only then is the column tested the same way.
            for (var row2 = btnRow; row2 < btnRowSpan; row2++)
            {
                if (row2 == rowIndex)
                {
                    isMatchinFound = true;
                    break;
                }
            }

            if (isMatchinFound)
            {
                for (var col2 = btnCol; col2 < btnColSpan; col2++)
                {
                    if (col2 == colIndex)
                    {
                        deepSearchFound = true;
                        break;
                    }
                }
            }

            return deepSearchFound;
        }
        /// <summary>
        /// Gets the placement of the element relative to the main content grid or to the screen.
        /// </summary>
        /// <param name="element">The element.</param>
        /// <param name="relativeToScreen">if set to <c>true</c> [relative to screen].</param>
        /// <returns></returns>
        private Rect GetAbsolutePlacement(FrameworkElement element, bool relativeToScreen = false)
        {
            // Converts the element's top-left corner to screen coordinates. Unless
            // relativeToScreen is set, MainContentGrid's screen origin is subtracted, so the
            // rectangle is relative to that grid. The size comes from ActualWidth and
            // ActualHeight, so a hidden tile gives a rectangle of zero size.
            var absolutePos = element.PointToScreen(new Point(0, 0));
            if (relativeToScreen)
            {
                return new Rect(absolutePos.X, absolutePos.Y, element.ActualWidth, element.ActualHeight);
            }
            var posMW = MainContentGrid.PointToScreen(new Point(0, 0));
            absolutePos = new Point(absolutePos.X - posMW.X, absolutePos.Y - posMW.Y);

            return new Rect(absolutePos.X, absolutePos.Y, element.ActualWidth, element.ActualHeight);
        }
        /// <summary>
        /// Handles the Checked event of the ImageCheckBox control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        
        private void ImageCheckBox_Checked(object sender, RoutedEventArgs e)
        {
            // Toggling the image option rebuilds the selected tile, so it switches between the
            // picture-and-caption rows and the single overlaid row.
            ResetShape();
        }
        /// <summary>
        /// Handles the EventResetShape event of the _profileViewModel control.
        /// </summary>
        private void _profileViewModel_EventResetShape()
        {
            // The view model asks for the selected tile to be rebuilt from its current fields.
            ResetShape();
        }

        /// <summary>
        /// Resets this this.
        /// </summary>
        private void ResetShape()
        {
            // Update Shape on availability
            object cmbItem = ProfileShapeCombobox.SelectedItem;
            // Reads the shape from the menu combo unless item view is active, in which case the
            // item combo is used. Nothing happens unless a tile is selected and a shape is chosen.
            if (_profileViewModel.IsButtonViewVisible)
            {
                cmbItem = shapeCombobox.SelectedItem;
            }

            if (SelectedBorder != null && cmbItem != null)
            {
                CustomShapes selectedShapes = cmbItem as CustomShapes;
                Border border = SelectedBorder;
                SelectShape(border, selectedShapes);
            }
        }

        /// <summary>
        /// Handles the EditValueChanged event of the cmbFontSize control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="DevExpress.Xpf.Editors.EditValueChangedEventArgs"/> instance containing the event data.</param>
        private void cmbFontSize_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            int fontSize;
            // Accepts whole sizes from 1 to 1638. Anything else, including blank text, shows a
            // message and puts back the view model's current size, so typing "0" or "2000"
            // restores the previous value.
            if (!int.TryParse(cmbFontSize.Text, out fontSize) || fontSize <= 0 || fontSize > 1638)
            {
                MessageBox.Show("The number must be between 1 and 1638.");
                cmbFontSize.Text = _profileViewModel.FontSize.ToString();
            }
            else
            {
                // A valid size is stored in the view model and applied to the caption (child 1) of
                // every built tile. Empty cells fail the child-count test.
                _profileViewModel.FontSize = fontSize;
                foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock) && (control.Child as Grid)?.Children.Count > 1))
                {
                    (((((Border)control).Child as Grid).Children[1]) as TextBlock).FontSize = fontSize;
                }
            }
        }
        private void cmbFontSize_SelectedIndexChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            // Picking from the list applies the combo text directly as the new size, both in the
            // view model and on every built tile's caption.
            _profileViewModel.FontSize = Convert.ToInt32(cmbFontSize.Text);
            foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock) && (control.Child as Grid)?.Children.Count > 1))
            {
                (((((Border)control).Child as Grid).Children[1]) as TextBlock).FontSize = Convert.ToInt32(cmbFontSize.Text);
            }
        }

        private void CheckEdit_Checked(object sender, RoutedEventArgs e)
        {
            // Checking forces a single-column layout and disables the column input.
            _profileViewModel.ScreenGridCol = 1;
            GridColumn.IsEnabled = false;
        }

        private void chkShotcut_Unchecked(object sender, RoutedEventArgs e)
        {
            // Unchecking enables the column input again, but the column count stays at 1 until the
            // user changes it.
            GridColumn.IsEnabled = true;
        }

        private void Imgnavigator_eventDisplayLogo()
        {
            // When the navigator holds images, ProfileImages is emptied, or created if null, and
            // then refilled with one entity per image, copying its bytes, default flag and ID.
            // With no images, ProfileImages becomes null rather than an empty collection.
            if (imgnavigator.MultipleImageValue.Count > 0)
            {
                if (_profileViewModel.ProfileImages != null)
                {
                    _profileViewModel.ProfileImages.Clear();
                }
                else
                {
                    _profileViewModel.ProfileImages = new ObservableCollection<ProfileImgEntity>();
                }


                if (imgnavigator.MultipleImageValue != null && imgnavigator.MultipleImageValue.Count > 0)
                {
                    foreach (var item in imgnavigator.MultipleImageValue)
                    {
                        ProfileImgEntity imgEntity = new ProfileImgEntity();
                        imgEntity.imgData = item.ImageByte;
                        imgEntity.DefaultImage = item.IsDefaultImage;
                        imgEntity.Image_ID = item.ImageID;
                        _profileViewModel.ProfileImages.Add(imgEntity);
                    }
                }
            }
            else
            {
                _profileViewModel.ProfileImages = null;
            }
            // Rebuilds the selected tile after every image change, so its picture reflects the new
            // set.
            ResetShape();
        }

        private void EventSetupImages(ObservableCollection<ProfileImgEntity> profileImages)
        {
            // The reverse of Imgnavigator_eventDisplayLogo. It replaces the navigator's list with
            // the view model's images, leaves it empty when ProfileImages is null, and then
            // SetImages refreshes the navigator.
            imgnavigator.MultipleImageValue.Clear();
            if (profileImages != null)
            {
                foreach (var item in profileImages)
                {
                    imgnavigator.MultipleImageValue.Add(new ImageDataEntity
                    {
                        ImageID = item.Image_ID,
                        ImageByte = item.imgData,
                        IsDefaultImage = item.DefaultImage
                    });
                }
            }
            imgnavigator.SetImages();
        }

        private void Delete_Button_Click(object sender, RoutedEventArgs e)
        {
            // Works on the selected tile and does nothing without one. The tile's content becomes
            // an empty grid and its spans drop to 1 x 1 first, so an early return below still
            // leaves it cleared.
            Border border = SelectedBorder;
            if (border == null)
            {
                return;
            }
            Grid stackPanel = new Grid();
            border.Child = stackPanel;
            Grid.SetRowSpan(SelectedBorder, 1);
            Grid.SetColumnSpan(SelectedBorder, 1);
            // The rest uses the selection box from the last click or drag, with the same 5-unit
            // minimum and the same inset as Grid_MouseUp.
            var rect = GetAbsolutePlacement(selectionBox);
            if (rect.Height < 5 || rect.Width < 5)
            {
                return;
            }
            rect.X = rect.X + 1;
            rect.Y = rect.Y + 1;
            rect.Width = rect.Width - 3;
            rect.Height = rect.Height - 3;
            var intersectingGridControls = new List<FrameworkElement>();
            intersectingGridControls = _profileViewModel.butonList.Where(a => rect.IntersectsWith(GetAbsolutePlacement(a))).ToList();
            // Groups are built as in Grid_MouseUp. Here they only locate other tiles in the area
            // that span several rows, which are reset to 1 x 1 and removed from butonList without
            // a prompt.
            List<List<FrameworkElement>> intersectedWidthButtons = intersectingGridControls.GroupBy(a => ((Rect)a.ToolTip).X).Select(grp => grp.ToList()).ToList();
            List<List<FrameworkElement>> intersectedHeightButtons = intersectingGridControls.GroupBy(a => ((Rect)a.ToolTip).Y).Select(grp => grp.ToList()).ToList();

            var firstborder = intersectingGridControls.FirstOrDefault();

            int computedColumnSpan = Math.Max(intersectedWidthButtons.Count, 1);
            int computedRowSpan = Math.Max(intersectedHeightButtons.Count, 1);

            foreach (List<FrameworkElement> list in intersectedWidthButtons)
            {
                var checkSpan = list.FirstOrDefault(a => Grid.GetRowSpan(a) > 1 && !a.Equals(firstborder));
                if (checkSpan != null)
                {
                    Grid.SetRowSpan(checkSpan, 1);
                    Grid.SetColumnSpan(checkSpan, 1);
                    _profileViewModel.butonList.Remove(checkSpan);
                }
            }

            foreach (List<FrameworkElement> list in intersectedHeightButtons)
            {
                var checkSpan = list.FirstOrDefault(a => Grid.GetRowSpan(a) > 1 && !a.Equals(firstborder));
                if (checkSpan != null)
                {
                    Grid.SetRowSpan(checkSpan, 1);
                    Grid.SetColumnSpan(checkSpan, 1);
                    _profileViewModel.butonList.Remove(checkSpan);
                }
            }

            // Selected Shapes
            object cmbItem = ProfileShapeCombobox.SelectedItem;
            // Reads the shape from the active combo, as ResetShape does. With a shape chosen, the
            // tile is made blank and the view model fields go back to the defaults for a new tile.
            if (_profileViewModel.IsButtonViewVisible)
            {
                cmbItem = shapeCombobox.SelectedItem;
            }

            if (SelectedBorder != null && cmbItem != null)
            {
                CustomShapes selectedShapes = cmbItem as CustomShapes;
                Border border1 = SelectedBorder;
                DeleteSelectShape(border1, selectedShapes);
                _profileViewModel.ButtonType = _profileViewModel.ButtonTypeList.FirstOrDefault();
                _profileViewModel.IsImageVisible = false;
                _profileViewModel.ProfileName = string.Empty;
                _profileViewModel.ItemID = string.Empty;
                _profileViewModel.ItemBackground = "#FFFFFF";
                _profileViewModel.SelectedShape = _profileViewModel.ShapeTypeList.FirstOrDefault();
            }
            // Hides the selection box. SetBlankSpace then shows the hidden cells that the old span
            // no longer covers.
            selectionBox.Visibility = Visibility.Hidden;

            SetBlankSpace();
        }

        private void DeleteSelectShape(Border border, CustomShapes selectedShapes)
        {
            // Builds the shape and caption like SelectShape but never adds them to the content
            // grid. The tile shows only an empty grid with no margin on a white background with
            // square corners.
            FrameworkElement shapecontrol = CreateChild(selectedShapes.Shape.GetType()) as FrameworkElement;
            Shape shape = shapecontrol as Shape;
            if (!string.IsNullOrEmpty(_profileViewModel.ItemID) && _profileViewModel.IsImageVisible)
            {
                ImageBrush theImageBrush = new ImageBrush();
                theImageBrush.ImageSource = _profileViewModel.GetItemImageByPartName(_profileViewModel.ItemID);
                theImageBrush.Stretch = Stretch.Uniform;
                shape.Fill = theImageBrush;
            }

            Type selectedShapeType = shape.GetType();
            TextBlock txt = new TextBlock();
            txt.Text = string.Empty;
            if (_profileViewModel.IsButtonViewVisible && _profileViewModel.ItemID != null)
            {
                txt.Text = _profileViewModel.GetItemDescriptionByPartName(_profileViewModel.ItemID);
            }
            else
            {
                txt.Text = _profileViewModel.ProfileName;
            }

            txt.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
            txt.VerticalAlignment = System.Windows.VerticalAlignment.Center;
            txt.TextWrapping = TextWrapping.Wrap;
            txt.FontSize = _profileViewModel.FontSize == 0 ? 12 : _profileViewModel.FontSize;
            txt.FontFamily = !string.IsNullOrEmpty(_profileViewModel.FontFamily) ?
                                             new FontFamily(_profileViewModel.FontFamily) :
                                              new FontFamily();

            Grid stackPanel = new Grid
            {
                Margin = new System.Windows.Thickness { Bottom = 0, Left = 0, Right = 0, Top = 0 },
                HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch,
                VerticalAlignment = System.Windows.VerticalAlignment.Stretch,
            };

            stackPanel.ColumnDefinitions.Add(new ColumnDefinition() { Width = new System.Windows.GridLength(.5, System.Windows.GridUnitType.Star) });
            if (_profileViewModel.IsImageVisible)
            {
                stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(7, System.Windows.GridUnitType.Star) });
                stackPanel.RowDefinitions.Add(new RowDefinition() { Height = new System.Windows.GridLength(3, System.Windows.GridUnitType.Star) });
            }
            else if (!string.IsNullOrEmpty(_profileViewModel.FontColor))
            {
                Color FontColor = (Color)ColorConverter.ConvertFromString(_profileViewModel.FontColor);
                txt.Foreground = new SolidColorBrush(FontColor);
            }
            else
            {
                Color backClr = (Color)ColorConverter.ConvertFromString(_profileViewModel.ItemBackground);
                txt.Foreground = new SolidColorBrush(ContrastColor(backClr));
            }
            stackPanel.Children.Remove(shapecontrol);
            stackPanel.Children.Remove(txt);

            Grid.SetRow(shapecontrol, 0);
            Grid.SetRow(txt, 1);
            border.Background = new SolidColorBrush(Colors.White);
            border.CornerRadius = new System.Windows.CornerRadius { BottomLeft = 0, BottomRight = 0, TopLeft = 0, TopRight = 0 };

            border.Child = stackPanel;
            // The Tag keeps the tile's mode, link, image flag and shape type, but with an empty
            // item ID and profile name. Sort_Click therefore leaves the tile out of the sorted
            // list, and selecting it later loads blank fields.
            border.Tag = new ProfileItemEntity()
            {
                ItemID = string.Empty,
                ProfileName = string.Empty,
                IsButtonType = _profileViewModel.IsButtonViewVisible,
                LinkProfileID = _profileViewModel.IsButtonViewVisible ? 0 : _profileViewModel.LinkProfileID,
                IsImageVisible = _profileViewModel.IsImageVisible,
                ItemBackground = "#FFFFFF",
                ItemShape = selectedShapeType.FullName
            };
        }

        private void Sort_Click(object sender, RoutedEventArgs e)
        {
            // Rebuilds ProfileItemEntities from the current tiles. Each built tile's Tag gets its
            // live row, column and spans, plus a sort key: the description looked up by item ID,
            // or by profile name when there is no item ID.
            _profileViewModel.ProfileItemEntities = new List<ProfileItemEntity>();
            // Tiles without a child, such as new empty cells, are skipped.
            foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock)))
            {
                var pItem = control.Tag as ProfileItemEntity;
                var itemShape = pItem.ItemShape;
                var itemBackGround = pItem.ItemBackground;
                int itemRow = Grid.GetRow(control);
                int itemCol = Grid.GetColumn(control);
                int itemRowSpan = Grid.GetRowSpan(control);
                int itemColSpan = Grid.GetColumnSpan(control);
                pItem.ItemShape = itemShape;
                pItem.ItemBackground = itemBackGround;
                pItem.ItemRow = itemRow;
                pItem.ItemCol = itemCol;
                pItem.IsImageVisible = pItem.IsImageVisible;
                pItem.IsButtonType = pItem.IsButtonType;
                pItem.ItemID = pItem.ItemID;
                pItem.ProfileName = pItem.ProfileName;
                pItem.ItemRowSpan = itemRowSpan;
                pItem.ItemColSpan = itemColSpan;
                pItem.LinkProfileID = pItem.LinkProfileID;
                pItem.SortByTilesNames = _profileViewModel.GetItemDescriptionByPartName(string.IsNullOrEmpty(pItem.ItemID) ? pItem.ProfileName : pItem.ItemID);
                // Only tiles with an item or a profile name are kept, so empty and deleted cells
                // drop out of the sorted layout.
                if (!string.IsNullOrEmpty(pItem.ItemID) || !string.IsNullOrEmpty(pItem.ProfileName))
                    _profileViewModel.ProfileItemEntities.Add(pItem);
            }
            ObservableCollection<ProfileItemEntity> orderedProfileList;
            if (_isSortAscending)
            {
                // Sorts by the sort key in ascending or descending order according to
                // _isSortAscending, which then flips so the next click reverses the order.
                orderedProfileList = new ObservableCollection<ProfileItemEntity>(_profileViewModel.ProfileItemEntities.OrderBy(x => x.SortByTilesNames));
            }
            else
            {
                orderedProfileList = new ObservableCollection<ProfileItemEntity>(_profileViewModel.ProfileItemEntities.OrderByDescending(x => x.SortByTilesNames));
            }
            _isSortAscending = !_isSortAscending;

            if (orderedProfileList != null)
            {
                // Creation Grid
                int itemRow = _profileViewModel.ScreenGridRow;
                int itemColumn = _profileViewModel.ScreenGridCol;
                ControlsGrid.Children.Clear();
                ControlsGrid.ColumnDefinitions.Clear();
                ControlsGrid.RowDefinitions.Clear();
                _profileViewModel.butonList.Clear();
                // Sorted entries are placed row by row, one per 1 x 1 cell. With 2 rows and 3
                // columns, the fourth entry goes to row 1, column 0. Entries beyond rows times
                // columns keep their old position and spans.
                int index = 0;
                for (int r = 0; r < itemRow; r++)
                {
                    for (int c = 0; c < itemColumn; c++)
                    {
                        if (orderedProfileList.Count() > index)
                        {
                            orderedProfileList[index].ItemRow = r;
                            orderedProfileList[index].ItemCol = c;
                            orderedProfileList[index].ItemRowSpan = 1;
                            orderedProfileList[index].ItemColSpan = 1;
                            index++;
                        }
                    }
                }

                // The grid definitions and tiles are then rebuilt, as in
                // GridTextBox_SelectionChanged.
                for (int i = 0; i < itemRow; i++)
                {
                    ControlsGrid.RowDefinitions.Add(new RowDefinition());
                }

                for (int i = 0; i < itemColumn; i++)
                {
                    ControlsGrid.ColumnDefinitions.Add(new ColumnDefinition());
                }

                // Cells are built column by column through AddControl. CreateButton finds each
                // cell's entry in ProfileItemEntities, which holds the same entity objects, now
                // carrying their new positions.
                for (int c = 0; c < itemColumn; c++)
                {
                    for (int r = 0; r < itemRow; r++)
                    {
                        AddControl(c, r);
                    }
                }
            }
        }

        private void cmbFontFamily_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Stores the family name in the view model and applies it to the caption (child 1) of
            // every built tile.
            _profileViewModel.FontFamily = cmbFontFamily.Text;
            foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock) && (control.Child as Grid)?.Children.Count > 1))
            {
                (((((Border)control).Child as Grid).Children[1]) as TextBlock).FontFamily = new FontFamily(cmbFontFamily.Text);
            }
        }
        private void cmbFontFamily_SelectedIndexChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            // Picking a family from the list does the same as typing a family name.
            _profileViewModel.FontFamily = cmbFontFamily.Text;
            foreach (Border control in _profileViewModel.butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock) && (control.Child as Grid)?.Children.Count > 1))
            {
                (((((Border)control).Child as Grid).Children[1]) as TextBlock).FontFamily = new FontFamily(cmbFontFamily.Text);
            }
        }
    }
}
