/*
 * Displays an image as a value cell; GetValue returns the image, and the cell reports no descent,
 * so its whole height sits above the baseline when placed in a line.
 */
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Controls.Framework
{
    internal class ImageCell : ValueCell
    {
        private Image image;
        public ImageCell(Container container, Image image) : base()
        {
            Style = container;
            Image = image;
        }

        public ImageCell(Image image) : this(null, image)
        {
        }

        public ImageCell(Container container) : this(container, null)
        {
        }

        public ImageCell() : this(null, null)
        {
        }

        public Image Image
        {
            get
            {
                return image;
            }
            set
            {
                // Only a real change does anything. Auto-sized cells get a new layout because
                // their size may depend on the image, while other cells are only repainted.
                if (image != value)
                {
                    image = value;
                    if (IsAutoSized)
                    {
                        InvalidateLayout();
                    }
                    else
                    {
                        Invalidate();
                    }
                }
            }
        }

        public override object GetValue()
        {
            return Image;
        }

        /// <summary>
        /// Zero makes the whole height count as ascent in TextCell's baseline alignment.
        /// </summary>
        public override int Descent
        {
            get
            {
                return 0;
            }
        }
    }
}
