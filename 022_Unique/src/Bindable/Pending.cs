/*
 * Holds a single value in a nullable wrapper, so a null wrapper means nothing is pending. Pending
 * offers helpers to create the wrapper once and to read it with a fallback.
 */
using System;

namespace Unique.Bindable
{
    [Serializable]
    public class PendingValue<T>
    {
        public T Value;


        public static PendingValue<T> Create(T oldValue)
        {
            PendingValue<T> pend = new PendingValue<T>();
            pend.Value = oldValue;
            return pend;
        }

    }

    public class Pending
    {
        public static PendingValue<T> Create<T>(T oldValue)
        {
            return PendingValue<T>.Create(oldValue);
        }

        /// <summary>
        /// Creates the wrapper only when the referenced field is null, so later calls keep the
        /// first stored value.
        /// </summary>
        public static PendingValue<T> Create<T>(ref PendingValue<T> p_pending, T oldValue)
        {
            if (p_pending == null)
            {
                p_pending = Pending.Create<T>(oldValue);
            }

            return p_pending;
        }

        /// <summary>
        /// A non-null wrapper wins even when its Value is default.
        /// </summary>
        public static T GetValue<T>(PendingValue<T> pending, T value)
        {
            if (pending != null)
                return pending.Value;

            return value;
        }
    }
}
