using System;
using System.Globalization;
using System.Windows.Data;

namespace Unique.CAIRS.WPF.Util
{
    /// <summary>
    /// True when the bound value equals the converter parameter (compared as text when their types
    /// differ, as a XAML parameter is a string).
    /// </summary>
    public class EqualConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (Equals(value, parameter)) return true;
            if (value == null || parameter == null) return false;
            return string.Equals(System.Convert.ToString(value, culture), System.Convert.ToString(parameter, culture));
        }

        /// <summary>An equality can't be turned back into the value; the source is left as it is.</summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return Binding.DoNothing;
        }
    }
}
