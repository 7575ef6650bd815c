/*
 * A clickable icon for one stored document inside a shared FileIcons container. Selection state
 * lives on that container: SelectedItem is the single or anchor item, and SelectedItems holds
 * multi-selections. Mouse-down updates that state for plain, Shift-range and Ctrl-add clicks.
 * SetSelected then repaints every sibling and raises a bubbling SelectionChanged event.
 * Double-click writes the document's bytes to a local file and opens it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Shapes;
using System.Windows.Media;
using System.Windows.Input;


namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for FileIcon.xaml
    /// </summary>
    public partial class FileIcon : UserControl
    {
        /// <summary>
        /// The owning container, shared by all sibling icons; it must be set before any click
        /// handler runs, since each one dereferences it. It has the same name as
        /// FrameworkElement.Parent, so it hides the inherited property when accessed through a
        /// FileIcon.
        /// </summary>
        public FileIcons Parent { get; set; }
        /// <summary>
        /// Supplies the stored bytes (varFile) and a path whose file-name part names the local copy
        /// made on double-click.
        /// </summary>
        public DocumentFile DocumentFile { get; set; }


        private enum eOnOff
        {
            On = 1,
            Off = 0,
        }

        /// <summary>
        /// Bubble routing carries the event from the icon up through its ancestors, so the
        /// container can handle one event for all icons.
        /// </summary>
        public static readonly RoutedEvent SelectionChangedEvent = EventManager.RegisterRoutedEvent("SelectionChangedEvent", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(FileIcon));

        // Provide CLR accessors for the event 
        public event RoutedEventHandler SelectionChanged
        {
            add { AddHandler(SelectionChangedEvent, value); }
            remove { RemoveHandler(SelectionChangedEvent, value); }
        }

        // Index of the Item
        public int Index { get; set; }

        // Initialize
        public FileIcon()
        {
            InitializeComponent();

            // UserControl is not focusable by default; this lets the icon take keyboard focus.
            this.Focusable = true;
        }

        private void Grid_MouseEnter(object sender, MouseEventArgs e)
        {
            // ForceCursor makes this control's hand cursor win over any cursor set by its child
            // elements.
            this.ForceCursor = true;
            this.Cursor = Cursors.Hand;
        }

        private void UserControl_MouseUp(object sender, MouseButtonEventArgs e)
        {

        }

        /// <summary>
        /// Sets this as the single selection but leaves SelectedItems as is, so while a
        /// multi-selection exists, SetSelected highlights that set instead.
        /// </summary>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            // Select Me
            Parent.SelectedItem = (Palladium.Controls.FileIcon)this;

            SetSelected();
        }

        private void SetSelected()
        {
            // Turn off all
            foreach (var item in Parent.Children)
            {
                // Every sibling is reset first, so only the current selection stays highlighted.
                OnOffSelection(item, eOnOff.Off);
            }

            // Selected Multiple
            if (Parent.SelectedItems.Count > 0)
            {
                // A multi-selection takes precedence; SelectedItem alone is only shown when
                // SelectedItems is empty.
                foreach (Palladium.Controls.FileIcon item in Parent.SelectedItems)
                {
                    OnOffSelection(item, eOnOff.On);
                }
            }
            else if (Parent.SelectedItem != null)
            {
                OnOffSelection((Palladium.Controls.FileIcon)this, eOnOff.On);
            }
            // Raise an event on the item in which its selected
            RaiseEvent(new RoutedEventArgs(SelectionChangedEvent));
        }

        /// <summary>
        /// Blue background with white text marks a selected icon, and white with black marks an
        /// unselected one.
        /// </summary>
        void OnOffSelection(Palladium.Controls.FileIcon FileIcon, eOnOff IsOn = eOnOff.Off)
        {
            if (IsOn == eOnOff.On)
            {
                FileIcon.grdControl.Background = Brushes.Blue;
                FileIcon.txtFileName.Foreground = Brushes.White;
            }
            else
            {
                FileIcon.grdControl.Background = Brushes.White;
                FileIcon.txtFileName.Foreground = Brushes.Black;
            }
        }

        private void UserControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Any failure, such as a missing Palladium folder under AppData or no program linked
            // to the file type, is shown in a message box instead of propagating.
            try
            {
                // -- opens the file to be modified
                Parent.SelectedItem = (Palladium.Controls.FileIcon)this;
                Parent.SelectedItems.Clear();
                SetSelected();
                /* -- Directory to Save */
                string localPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + System.IO.Path.GetFileName(this.DocumentFile.FullPathWithName);

                // An earlier copy with the same file name under AppData\Palladium is removed, so
                // reopening shows the current stored bytes.
                if (File.Exists(localPath))
                    File.Delete(localPath);

                // -- create the file
                File.WriteAllBytes(localPath, this.DocumentFile.varFile);

                // -- open
                Process.Start(localPath);
            }
            catch (Exception ex) { MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation); }
        }

        private void UserControl_GotKeyboardFocus(object sender, KeyboardFocusChangedEventArgs e)
        {
        }

        private void UserControl_Drop(object sender, DragEventArgs e)
        {

        }

        private void UserControl_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Multipile Selection
            if (Keyboard.IsKeyDown(Key.LeftShift) || Keyboard.IsKeyDown(Key.RightShift))
            {
                // e.g Mouse . 1 . 2 . 3 . 4
                //            (mouse down) (last selected item) select the rest
                // e.g Mouse . 4 . 3 . 2 . 1 

                // -- Start selection 
                int _startIndex = 0;
                // The range starts at the current SelectedItem, or at Index 0 when nothing is
                // selected.
                if (Parent.SelectedItem != null)
                {
                    _startIndex = ((Palladium.Controls.FileIcon)Parent.SelectedItem).Index;
                }

                // -- Go thru the selections
                List<Palladium.Controls.FileIcon> _Items = new List<Palladium.Controls.FileIcon>();

                // Range in either direction: anchor 2 and click on 5 takes indexes 2 to 5; anchor
                // 4 and click on 1 takes 1 to 4.
                if (Index >= _startIndex)
                {
                    _Items = Parent.Children.FindAll(p => p.Index >= _startIndex && p.Index <= Index);
                }
                else
                {
                    _Items = Parent.Children.FindAll(p => p.Index <= _startIndex && p.Index >= Index);
                }

                // Select the Items
                Parent.SelectedItems.Clear();
                // Children order decides the order of SelectedItems, and the clicked icon becomes
                // the new anchor.
                foreach (var item in _Items)
                {
                    Parent.SelectedItems.Add(item);
                }
                // Reset me
                Parent.SelectedItem = (Palladium.Controls.FileIcon)this;
            }
            // One File Only
            else if (Keyboard.IsKeyDown(Key.LeftCtrl) || Keyboard.IsKeyDown(Key.RightCtrl))
            {
                // if the first one is null
                if (Parent.SelectedItems.Count == 0 && Parent.SelectedItem != null)
                {
                    // A prior single selection is moved into the list first so it stays
                    // highlighted after the Ctrl-click.
                    Parent.SelectedItems.Add((Palladium.Controls.FileIcon)Parent.SelectedItem);
                }

                // single one
                Parent.SelectedItem = null;
                // add
                Parent.SelectedItems.Add((Palladium.Controls.FileIcon)this);
            }
            else
            { // -- clear selected items. else your stuck.
                // A plain click drops any multi-selection, or SetSelected would keep highlighting
                // the old set.
                Parent.SelectedItems.Clear();
                Parent.SelectedItem = (Palladium.Controls.FileIcon)this;
            }

            // Change Color
            SetSelected();
        }
    }
}
