/*
 * Describes one comparison row, which is either a header or a caption with two string values.
 * Every styling property is computed on each read from IsHeader and ValuesMatch, so nothing is
 * cached and each brush getter returns a new brush.
 */
using System.Windows;
using System.Windows.Media;

namespace Unique.CAIRS.WPF.Element.DataCompare
{
    public class ItemViewModel
    {
        public ItemViewModel() { }

        public ItemViewModel(string p_caption, string p_firstValue, string p_secondValue)
        {
            this.Caption = p_caption;
            this.FirstValue = p_firstValue;
            this.SecondValue = p_secondValue;
        }

        /// <summary>
        /// IsHeader alone picks every style branch below and which of the two visibilities is
        /// Visible.
        /// </summary>
        public bool IsHeader { get; set; }

        public string Caption { get; set; }
        public string FirstValue { get; set; }
        public string SecondValue { get; set; }

        /// <summary>
        /// Uses an ordinal, case-sensitive comparison, so "A" and "a" differ, while two nulls count
        /// as a match.
        /// </summary>
        public bool ValuesMatch { get { return string.Equals(FirstValue, SecondValue); } }

        public Brush DataBackground
        {
            get
            {
                if (IsHeader)
                {
                    return new SolidColorBrush(Color.FromArgb(255, 227, 239, 255));
                }
                else
                {
                    return new SolidColorBrush(Colors.Transparent);
                }
            }
        }

        public Brush EdgeBrush
        {
            get
            {
                return new SolidColorBrush((Color)ColorConverter.ConvertFromString("#FFABC1DE"));
            }
        }

        public Brush DataBorderBrush
        {
            get
            {
                if (IsHeader)
                {
                    return EdgeBrush;
                }
                else
                {
                    return new SolidColorBrush((Color)ColorConverter.ConvertFromString("#FFE3EFFF"));
                }
            }
        }

        public Thickness DataBorderThickness
        {
            get
            {
                if (IsHeader)
                {
                    return new Thickness(1);
                }
                else
                {
                    // The order is left, top, right, bottom, so data rows leave out the top edge
                    // and keep the other three.
                    return new Thickness(1, 0, 1, 1);
                }
            }
        }

        /// <summary>
        /// A header is always bold. A data row is bold only when its values differ: "1" against "1"
        /// gives Normal, and "1" against "2" gives Bold.
        /// </summary>
        public object FontWeight { get { if (this.IsHeader) { return System.Windows.FontWeights.Bold; } else if (this.ValuesMatch) { return System.Windows.FontWeights.Normal; } else { return System.Windows.FontWeights.Bold; } } }

        public Visibility HeaderVisibility
        { get { if (this.IsHeader) { return Visibility.Visible; } else { return Visibility.Collapsed; } } }
        public Visibility DataVisibility
        { get { if (this.IsHeader) { return Visibility.Collapsed; } else { return Visibility.Visible; } } }
    }
}
