// Stand-in for the outside Xceed Extended WPF Toolkit's Xceed.Wpf.Toolkit.DateTimePicker (XAML namespace
// http://schemas.xceed.com/wpf/xaml/toolkit): a date picker whose Value is the picked date and time.
// The date is picked with the framework's DatePicker; a newly picked date keeps the time of day of the last Value.
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.xceed.com/wpf/xaml/toolkit", "Xceed.Wpf.Toolkit")]

namespace Xceed.Wpf.Toolkit
{
    public class DateTimePicker : DatePicker
    {
        public static readonly DependencyProperty ValueProperty = DependencyProperty.Register(
            "Value", typeof(DateTime?), typeof(DateTimePicker),
            new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, OnValueChanged));

        public DateTimePicker()
        {
            SelectedDateChanged += (s, e) =>
            {
                DateTime? date = SelectedDate;
                DateTime? value = Value;
                if (date == null)
                    Value = null;
                else if (value == null || value.Value.Date != date.Value.Date)
                    Value = date.Value.Date + (value?.TimeOfDay ?? TimeSpan.Zero);
            };
        }

        public DateTime? Value
        {
            get { return (DateTime?)GetValue(ValueProperty); }
            set { SetValue(ValueProperty, value); }
        }

        private static void OnValueChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var picker = (DateTimePicker)d;
            var value = (DateTime?)e.NewValue;
            DateTime? date = value?.Date;
            if (picker.SelectedDate != date)
                picker.SelectedDate = date;
        }
    }
}
