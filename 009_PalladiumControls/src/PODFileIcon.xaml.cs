/*
 * Represents one selectable file icon inside a PODFileIcons container. Mouse-down updates the
 * container's SelectedItem and SelectedItems, giving single, Shift range or Ctrl additive
 * selection by Index. SetSelected then repaints every icon to match and raises a bubbling
 * SelectionChanged event. A double-click writes the document's bytes to a file under the
 * application data folder and opens it.
 */
using Palladium.DAL;
using System;
using System.Collections.Generic;
using System.IO;
using System.Diagnostics;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for PODFileIcon.xaml
    /// </summary>
    public partial class PODFileIcon : UserControl
    {
        /// <summary>
        /// Hides the inherited FrameworkElement.Parent; here Parent is the owning PODFileIcons and
        /// must be set before any click arrives.
        /// </summary>
        public PODFileIcons Parent { get; set; }
        public Palladium.DAL.Document DocumentFile { get; set; }
        enum eOnOff
        {
            On = 1,
            Off = 0
        }
        public static readonly RoutedEvent SelectionChangedEvent = EventManager.RegisterRoutedEvent(
 "SelectionChangedEvent", RoutingStrategy.Bubble,
  typeof(RoutedEventHandler), typeof(PODFileIcon));


        // Provide CLR accessors for the event 
        public event RoutedEventHandler SelectionChanged
        {
            add { AddHandler(PODFileIcon.SelectionChangedEvent, value); }
            remove { RemoveHandler(PODFileIcon.SelectionChangedEvent, value); }
        }

        /// <summary>
        /// Shift ranges compare these values, not positions in Children.
        /// </summary>
        public int Index { get; set; }

        public PODFileIcon()
        {
            InitializeComponent();
            Focusable = true;
        }

        private void Grid_MouseEnter(object sender, MouseEventArgs e)
        {
            // ForceCursor makes the hand cursor take precedence over cursors set on child
            // elements.
            ForceCursor = true;
            Cursor = Cursors.Hand;


        }
        private void UserControl_MouseUp(object sender, MouseButtonEventArgs e)
        {


        }
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Parent.SelectedItem = this;
            SetSelected();
        }
        /// <summary>
        /// Every icon is cleared first, then the multi-selection is highlighted, or else this icon.
        /// Every caller sets SelectedItem to this or to null beforehand, so this stands for
        /// SelectedItem.
        /// </summary>
        private void SetSelected()
        {
            foreach (var myFileIcon in Parent.Children)
            {
                OnOffSelection(myFileIcon);
            }
            if (Parent.SelectedItems.Count > 0)
            {
                foreach (var myFileIcon in Parent.SelectedItems)
                {
                    OnOffSelection(myFileIcon, eOnOff.On);
                }
            }
            else if (Parent.SelectedItem != null)
            {
                OnOffSelection(this, eOnOff.On);
            }

            RaiseEvent(new RoutedEventArgs(SelectionChangedEvent));
        }
        private void OnOffSelection(PODFileIcon FileIcon, eOnOff IsOn = eOnOff.Off)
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
            Parent.SelectedItem = this;
            Parent.SelectedItems.Clear();


            SetSelected();
            // Path.GetFileName keeps only the name part, so the copy lands directly in the
            // Palladium folder.
            string caTempFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + Path.GetFileName(DocumentFile.strFileName);

            // A file of the same name from an earlier open is replaced; while its viewer still
            // holds it, that copy of this document is opened again.
            try
            {
                if (File.Exists(caTempFile))
                    File.Delete(caTempFile);
                File.WriteAllBytes(caTempFile, DocumentFile.varFile);
            }
            catch (IOException)
            {
            }

            // Opens the file with the program associated with its extension.
            Process.Start(caTempFile);

        }
        private void UserControl_GotKeyboardFocus(object sender, KeyboardFocusChangedEventArgs e)
        {
           
        }

        private void UserControl_Drop(object sender, DragEventArgs e)
        {
        }

        private void UserControl_MouseDown(object sender, MouseButtonEventArgs e)
        {
            if (Keyboard.IsKeyDown(Key.LeftShift) || Keyboard.IsKeyDown(Key.RightShift))
            {
                // The anchor is the single selection, or index 0 when there is none.
                int _startIndex = 0;
                if (Parent.SelectedItem != null)
                {
                    _startIndex = Parent.SelectedItem.Index;
                }
                var mySelection = new List<PODFileIcon>();
                // Both branches take the inclusive range: with anchor 2, clicking 5 selects 2 to
                // 5, and clicking 1 selects 1 and 2.
                if (Index >= _startIndex)
                {
                    mySelection = Parent.Children.FindAll(p => p.Index >= _startIndex && p.Index <= Index);
                }
                else
                {
                    mySelection = Parent.Children.FindAll(p => p.Index <= _startIndex && p.Index >= Index);
                }
                Parent.SelectedItems.Clear();
                foreach (var mySelect in mySelection)
                {
                    // The list is rebuilt from the range alone.
                    Parent.SelectedItems.Add(mySelect);
                }
                // The clicked icon becomes the anchor for the next Shift-click.
                Parent.SelectedItem = this;
            }
            else
                if (Keyboard.IsKeyDown(Key.LeftCtrl) || Keyboard.IsKeyDown(Key.RightCtrl))
                {
                    // A lone single selection moves into the list first, so Ctrl-click extends it;
                    // the clicked icon is appended without checking whether it is already listed.
                    if (Parent.SelectedItems.Count == 0 && Parent.SelectedItem != null)
                    {
                        Parent.SelectedItems.Add(Parent.SelectedItem);
                    }
                    Parent.SelectedItem = null;
                    Parent.SelectedItems.Add(this);
                }
                else
                {
                    Parent.SelectedItems.Clear();
                    Parent.SelectedItem = this;
                }

            SetSelected();
        }
    }
}
