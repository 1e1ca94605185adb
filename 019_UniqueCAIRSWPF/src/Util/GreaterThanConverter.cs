using System;
using System.Globalization;
using System.Windows.Data;

namespace Unique.CAIRS.WPF.Util
{
    /// <summary>
    /// True when the bound number is greater than the converter parameter (0 when none is given),
    /// e.g. a list's Count above 0.
    /// </summary>
    public class GreaterThanConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null) return false;
            double limit = parameter == null ? 0 : System.Convert.ToDouble(parameter, CultureInfo.InvariantCulture);
            return System.Convert.ToDouble(value, culture) > limit;
        }

        /// <summary>A comparison can't be turned back into the number; the source is left as it is.</summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return Binding.DoNothing;
        }
    }
}
