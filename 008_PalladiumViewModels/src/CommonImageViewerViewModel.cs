/*
 * Holds the title and bitmap an image viewer binds to, raising change notification on each set;
 * the title defaults to "Image Viewer".
 */
using System.Windows.Media.Imaging;

namespace Palladium.ViewModels
{
    public class CommonImageViewerViewModel : BaseViewModel
    {
        public string PageTitle
        {
            get { return _pageTitle; }
            set
            {
                _pageTitle = value;
                RaisePropertyChanged(() => PageTitle);
            }
        }

        private string _pageTitle = "Image Viewer";

        /// <summary>
        /// Null until a caller assigns an image.
        /// </summary>
        private BitmapImage _imageSource;
        public BitmapImage ImageSource
        {
            get { return _imageSource; }
            set
            {
                _imageSource = value;
                RaisePropertyChanged(() => ImageSource);
            }
        }
    }
}
