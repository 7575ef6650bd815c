/*
 * Carries item images for display. InvImage pairs a part with a list of Images and raises
 * PropertyChanged when its load flag, list or count is set, so a bound view can refresh.
 * imageCount is stored separately and is not tied to listImages.Count.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    #region Material Image

    [DataContract]
    public class InvImage : INotifyPropertyChanged
    {
        private bool _isImageLoaded;
        private List<Images> _listImages;
        private int _imageCount;

        public InvImage()
        {
            listImages = new List<Images>();
            isImageLoaded = false;
        }

        /// <summary>
        /// Unlike the parameterless constructor, this one leaves listImages null, so code reading
        /// the list after it must test for null.
        /// </summary>
        public InvImage(string partNumber, string description)
        {
            strPartNumber = partNumber;
            strDesc = description;
            isImageLoaded = false;
        }

        public InvImage(string partNumber, string description, List<Images> listImages, int imageCount, bool isImageLoaded)
        {
            strPartNumber = partNumber;
            strDesc = description;
            // Keeps the caller's list object itself, so later changes to that list show here
            // without raising PropertyChanged.
            this.listImages = listImages;
            this.imageCount = imageCount;
            this.isImageLoaded = isImageLoaded;
        }

        public int? imageID { get; set; }

        public string strPartNumber { get; set; }

        public string strDesc { get; set; }

        public byte[] imageData { get; set; }

        public long? isDefaultImage { get; set; }

        public bool isImageLoaded
        {
            get { return _isImageLoaded; }
            // Raises PropertyChanged on every set, even when the value is unchanged; imageCount
            // and listImages behave the same.
            set
            {
                _isImageLoaded = value;
                OnPropertyChanged("isImageLoaded");
            }
        }

        public List<Images> listImages
        {
            get { return _listImages; }
            set
            {
                _listImages = value;
                OnPropertyChanged("listImages");
            }
        }

        public int imageCount
        {
            get { return _imageCount; }
            set
            {
                _imageCount = value;
                OnPropertyChanged("imageCount");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {
            // Copies the delegate first, so a handler removed on another thread between the null
            // test and the call cannot cause a null reference.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
                handler(this, new PropertyChangedEventArgs(propertyName));
        }
    }

    public class Images
    {
        public Images()
        {
            isDefault = false;
        }

        public Images(int imageId, byte[] imageData, bool isDefault)
        {
            imageID = imageId;
            this.imageData = imageData;
            this.isDefault = isDefault;
        }

        /// <summary>
        /// Nullable while the constructor takes an int, so an Images built with the parameterless
        /// constructor has a null id.
        /// </summary>
        public int? imageID { get; set; }

        public byte[] imageData { get; set; }

        public bool isDefault { get; set; }
    }

    #endregion
}
