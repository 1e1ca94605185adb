using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace Unique.Bindable
{
    /// <summary>
    /// Base of the bindable models that track edits: a property that takes a new value raises
    /// PropertyChanged and marks the model as changed.
    /// </summary>
    [Serializable]
    public class BasePropertyManager : INotifyPropertyChanged, ITrackChanges
    {
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// True once a property took a new value; the owner clears it when the changes are saved.
        /// </summary>
        public virtual bool HasChanges { get; set; }

        /// <summary>
        /// Whether a property change marks the model as changed (True unless the model turns it
        /// off, e.g. while it fills itself from loaded data).
        /// </summary>
        protected bool DefaultTrackChangesValue { get; set; } = true;

        /// <summary>
        /// Raises PropertyChanged; with setHasChanges False (for values derived from others) the
        /// model is not marked as changed.
        /// </summary>
        protected virtual void OnPropertyChanged(string propertyName, bool setHasChanges = true)
        {
            if (setHasChanges && DefaultTrackChangesValue) this.HasChanges = true;
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Returns True when the field took a new value (PropertyChanged was raised and the model
        /// marked as changed). Without a name the calling property's name is used.
        /// </summary>
        protected bool SetPropertyField<T>(ref T field, T value, [CallerMemberName] string propertyName = null)
        {
            if (EqualityComparer<T>.Default.Equals(field, value)) return false;
            field = value;
            this.OnPropertyChanged(propertyName);
            return true;
        }
    }
}
