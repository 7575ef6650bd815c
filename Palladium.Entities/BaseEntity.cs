using System.ComponentModel;
using System.Runtime.CompilerServices;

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

        /// <summary>Stores a property value and tells the bound views that the property changed.</summary>
        protected void Set<T>(ref T field, T value, [CallerMemberName] string propertyName = null)
        {
            field = value;
            OnPropertyChanged(propertyName);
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
