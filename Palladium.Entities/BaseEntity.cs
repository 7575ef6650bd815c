using System.ComponentModel;

namespace Palladium.Entities
{
    /// <summary>
    /// Base of the entities: change notification for the views that bind them, and a copy.
    /// </summary>
    public class BaseEntity : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// A shallow copy: arrays and lists (image bytes, line collections) are shared between the
        /// original and the clone.
        /// </summary>
        public BaseEntity Clone()
        {
            var copy = (BaseEntity)MemberwiseClone();
            copy.PropertyChanged = null;
            return copy;
        }
    }
}
