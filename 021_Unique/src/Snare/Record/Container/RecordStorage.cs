/*
 * Per-column value storage. ReadStorage<T> keeps one value per row in a dictionary keyed by the
 * ReadRow instance and treats an absent entry as DBNull. The file also declares two serializable
 * exception types with default messages.
 */
using System;
using System.Collections.Generic;

namespace Unique.Snare.Record.Container
{
    [Serializable]
    public abstract class ReadStorage
    {
        public abstract Object GetValue(ReadRow row);

        public abstract void SetValue(ReadRow row, Object value);
    }

    [Serializable]
    public class ReadStorage<T> : ReadStorage
    {
        /// <summary>
        /// ReadRow does not override equality, so entries are keyed by row instance.
        /// </summary>
        private Dictionary<ReadRow, T> Values;

        internal ReadStorage()
        {
            this.Values = new Dictionary<ReadRow, T>();
        }

        #region ReadStorage Overrides

        public override Object GetValue(ReadRow row)
        {
            T value;

            // A row with no stored value reads as DBNull.Value, not null or default(T).
            if (this.Values.TryGetValue(row, out value))
            {
                return value;
            }
            else
                return DBNull.Value;
        }

        public override void SetValue(ReadRow row, Object value)
        {
            // Null, DBNull and values whose string form is empty all delete the entry, so setting
            // "" reads back as DBNull.Value. Any other value is cast to T, and a value of another
            // type throws InvalidCastException.
            if (value == null || value == DBNull.Value || Utilities.StringManip.ObjectToString(value) == string.Empty)
            {
                this.Values.Remove(row);
            }
            else
            {
                this.Values[row] = (T)value;
            }
        }

        #endregion
    }

    [Serializable]
    public class ParentMismatchException : Exception
    {
        public ParentMismatchException()
            : base("The parent for this value must match the current parent.")
        {

        }

        public ParentMismatchException(String message)
            : base(message)
        {

        }

        public ParentMismatchException(String message, Exception innerException)
            : base(message, innerException)
        {

        }

        /// <summary>
        /// Serialization constructor for the [Serializable] exception type.
        /// </summary>
        protected ParentMismatchException(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
            : base(info, context) { ; }
    }

    [Serializable]
    public class ValueAlreadySetException : Exception
    {
        public ValueAlreadySetException()
            : base("The value for this property has already been set.  This value is read-only once the value has been set.")
        {

        }

        public ValueAlreadySetException(String message)
            : base(message)
        {

        }

        public ValueAlreadySetException(String message, Exception innerException)
            : base(message, innerException)
        {

        }

        /// <summary>
        /// Serialization constructor for the [Serializable] exception type.
        /// </summary>
        protected ValueAlreadySetException(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
            : base(info, context) { ; }
    }
}
