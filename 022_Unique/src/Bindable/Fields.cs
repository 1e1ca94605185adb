using System;

namespace Unique.Bindable
{
    /// <summary>
    /// A single bound value; a new value raises PropertyChanged for "Value".
    /// </summary>
    [Serializable]
    public class SimpleField<T> : BasePropertyManager, ISimpleField<T>
    {
        private T m_Value;

        public T Value
        {
            get { return m_Value; }
            set { SetPropertyField(ref m_Value, value, nameof(Value)); }
        }

        /// <summary>
        /// The value's text ("" when there is no value), as editors and validators read it.
        /// </summary>
        public override string ToString()
        {
            return m_Value == null ? string.Empty : m_Value.ToString();
        }
    }

    /// <summary>
    /// A text value edited in a password box.
    /// </summary>
    [Serializable]
    public class PasswordField : SimpleField<string>
    {
    }

    /// <summary>
    /// A text value shown with its own label instead of a property name.
    /// </summary>
    [Serializable]
    public class LabeledField : SimpleField<string>
    {
        public string Label { get; set; }
    }
}
