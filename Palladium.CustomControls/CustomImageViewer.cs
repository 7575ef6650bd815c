/*
 * Keeps a cursor, _current, into MultipleImageValue and redraws the picture and the default check
 * box from the item it points at. Every move, add and remove goes through Show, which clamps the
 * cursor into range. Add, Remove and the check box change the owner's collection in place and then
 * raise eventDisplayLogo. Nothing here listens for CollectionChanged, so the owner calls SetImages
 * after it fills or replaces the collection.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Imaging;
using Microsoft.Win32;
using Palladium.Entities;

namespace Palladium.CustomControls
{
    /// <summary>
    /// Shows the images of a record (a logo, asset or profile pictures) one at a time with Previous/Next,
    /// lets the user add and remove images and choose the default one. The form fills MultipleImageValue and
    /// calls SetImages; after the user changes the images eventDisplayLogo is raised and the form reads
    /// MultipleImageValue back.
    /// </summary>
    public class CustomImageViewer : UserControl
    {
        public delegate void DisplayLogo();
        public event DisplayLogo eventDisplayLogo;

        private readonly Image _image = new Image { Stretch = System.Windows.Media.Stretch.Uniform };
        private readonly CheckBox _defaultImage = new CheckBox { Content = "Default image" };
        private readonly StackPanel _buttons = new StackPanel { Orientation = Orientation.Horizontal };
        /// <summary>
        /// Index of the shown item: 0 when the list is empty, otherwise kept within 0..Count-1 by
        /// Show.
        /// </summary>
        private int _current;

        public CustomImageViewer()
        {
            MultipleImageValue = new ObservableCollection<ImageDataEntity>();
            // Previous and Next ask for one step away and let Show clamp it, so at the first or
            // last image the button leaves the picture as it is.
            _buttons.Children.Add(Button("<", (s, e) => Show(_current - 1)));
            _buttons.Children.Add(Button(">", (s, e) => Show(_current + 1)));
            _buttons.Children.Add(Button("Add", (s, e) => AddImage()));
            _buttons.Children.Add(Button("Remove", (s, e) => RemoveImage()));
            // Hooked to Click rather than Checked/Unchecked, so Show setting IsChecked while
            // browsing does not rewrite the default flags.
            _defaultImage.Click += (s, e) => SetDefault();
            var panel = new DockPanel();
            DockPanel.SetDock(_buttons, Dock.Bottom);
            DockPanel.SetDock(_defaultImage, Dock.Bottom);
            panel.Children.Add(_buttons);
            panel.Children.Add(_defaultImage);
            panel.Children.Add(_image);
            Content = panel;
        }

        /// <summary>
        /// Assigning a new collection does not redraw the picture; SetImages must follow.
        /// </summary>
        public ObservableCollection<ImageDataEntity> MultipleImageValue { get; set; }

        public bool IsMultipleImageAllow { get; set; } = true;

        public bool IsShowDefaultImageCBox
        {
            get => _defaultImage.Visibility == Visibility.Visible;
            set => _defaultImage.Visibility = value ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>Whether the user may browse, add and remove images (off while the record is read-only).</summary>
        public bool IsEnabledIamgeControlPanel
        {
            get => _buttons.IsEnabled;
            set { _buttons.IsEnabled = value; _defaultImage.IsEnabled = value; }
        }

        public void SetImages()
        {
            Show(0);
        }

        /// <summary>Empties the picture shown, for a form cleared for a new record.</summary>
        public void ClearControl()
        {
            _current = 0;
            _image.Source = null;
            _defaultImage.IsChecked = false;
        }

        private static Button Button(string text, RoutedEventHandler click)
        {
            var button = new Button { Content = text, Margin = new Thickness(2), MinWidth = 28 };
            button.Click += click;
            return button;
        }

        private void Show(int index)
        {
            if (MultipleImageValue == null || MultipleImageValue.Count == 0)
            {
                _current = 0;
                _image.Source = null;
                _defaultImage.IsChecked = false;
                return;
            }
            // Clamping example: with 3 images, index -1 becomes 0 and index 5 becomes 2.
            _current = Math.Max(0, Math.Min(index, MultipleImageValue.Count - 1));
            var item = MultipleImageValue[_current];
            _image.Source = ToImage(item.ImageByte);
            _defaultImage.IsChecked = item.IsDefaultImage;
        }

        private static BitmapImage ToImage(object imageBytes)
        {
            // Anything that is not a non-empty byte array gives null, which leaves the picture
            // empty.
            if (!(imageBytes is byte[] bytes) || bytes.Length == 0) return null;
            var image = new BitmapImage();
            using (var stream = new MemoryStream(bytes))
            {
                image.BeginInit();
                // OnLoad decodes the whole stream during EndInit, which is why the stream can be
                // disposed straight after.
                image.CacheOption = BitmapCacheOption.OnLoad;
                image.StreamSource = stream;
                image.EndInit();
            }
            return image;
        }

        private void AddImage()
        {
            var dialog = new OpenFileDialog { Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif" };
            if (dialog.ShowDialog() != true) return;
            // In single-image mode a chosen file replaces whatever images were there.
            if (!IsMultipleImageAllow) MultipleImageValue.Clear();
            // Only the first image of an empty list becomes the default, so a replacement in
            // single-image mode is always the default.
            var item = new ImageDataEntity { IsDefaultImage = MultipleImageValue.Count == 0 };
            item.ImageByte = File.ReadAllBytes(dialog.FileName);
            MultipleImageValue.Add(item);
            Show(MultipleImageValue.Count - 1);
            eventDisplayLogo?.Invoke();
        }

        private void RemoveImage()
        {
            if (MultipleImageValue == null || MultipleImageValue.Count == 0) return;
            MultipleImageValue.RemoveAt(_current);
            // After RemoveAt, _current points at the next image; if the last one was removed Show
            // steps back. Example: removing index 2 of 3 shows index 1, and removing the only
            // image clears the view.
            Show(_current);
            eventDisplayLogo?.Invoke();
        }

        private void SetDefault()
        {
            if (MultipleImageValue == null || MultipleImageValue.Count == 0) return;
            // Only the shown item can keep the flag, and only while the box is checked, so
            // unchecking it leaves no image as the default.
            for (int i = 0; i < MultipleImageValue.Count; i++)
                MultipleImageValue[i].IsDefaultImage = i == _current && _defaultImage.IsChecked == true;
            eventDisplayLogo?.Invoke();
        }
    }
}
