using System;

namespace Unique.Utilities
{
    /// <summary>
    /// Reads an enum value from stored data: the enum itself, its number (a byte column holds the
    /// enum's underlying value) or its name (spaces read as underscores, case ignored).
    /// </summary>
    public static class EnumConvert
    {
        /// <summary>
        /// False, with a null result, when the data is null or names no member of T.
        /// </summary>
        public static bool TryParse<T>(object data, out T? result) where T : struct
        {
            result = null;
            if (data == null || data == DBNull.Value || !typeof(T).IsEnum)
                return false;

            if (data is T value)
            {
                result = value;
                return true;
            }

            var text = data as string;
            if (text != null)
            {
                text = text.Trim();
                if (text.Length == 0)
                    return false;
                T parsed;
                if ((Enum.TryParse(text, true, out parsed) || Enum.TryParse(text.Replace(' ', '_'), true, out parsed))
                    && Enum.IsDefined(typeof(T), parsed))
                {
                    result = parsed;
                    return true;
                }
                return false;
            }

            if (data is IConvertible)
            {
                object number;
                try
                {
                    number = Convert.ChangeType(data, Enum.GetUnderlyingType(typeof(T)));
                }
                catch (Exception ex) when (ex is InvalidCastException || ex is OverflowException || ex is FormatException)
                {
                    return false;
                }
                if (!Enum.IsDefined(typeof(T), number))
                    return false;
                result = (T)Enum.ToObject(typeof(T), number);
                return true;
            }

            return false;
        }
    }
}
