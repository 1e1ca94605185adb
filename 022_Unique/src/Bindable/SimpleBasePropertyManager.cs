using System.Collections.Generic;
using System.ComponentModel;

namespace Unique.Bindable
{
    /// <summary>
    /// Base of the bindable models: stores a property's new value in its field and raises
    /// PropertyChanged when the value really changed.
    /// </summary>
    [System.Serializable]
    public class SimpleBasePropertyManager : INotifyPropertyChanged
    {
        [field: System.NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Returns True when the field took a new value (and PropertyChanged was raised).
        /// </summary>
        protected bool SetPropertyField<T>(ref T field, T value, [System.Runtime.CompilerServices.CallerMemberName] string propertyName = null)
        {
            if (EqualityComparer<T>.Default.Equals(field, value)) return false;
            field = value;
            this.OnPropertyChanged(propertyName);
            return true;
        }
    }
}
