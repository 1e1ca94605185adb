/*
 * Code-behind for a labelled text editor with the same property set as the combo editor: the text
 * being edited, label content, label tooltip, and visibility of the required marker and of the
 * label. Each is a dependency property, so the XAML and its users can bind to them. Reading Text,
 * LabelText or LabelTooltip through the wrapper passes the stored value through
 * StringManip.ObjectToString. Bindings in XAML skip that conversion because WPF reads the
 * dependency property itself.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Element.Editor
{
  /// <summary>
  /// Interaction logic for TextEditor.xaml
  /// </summary>
  public partial class TextEditor : UserControl
  {
    public static readonly DependencyProperty TextProperty = DependencyProperty.Register("Text", typeof(string), typeof(TextEditor));
    public static readonly DependencyProperty LabelTextProperty = DependencyProperty.Register("LabelText", typeof(object), typeof(TextEditor));

    public static readonly DependencyProperty LabelTooltipProperty = DependencyProperty.Register("LabelTooltip", typeof(object), typeof(TextEditor));
    /// <summary>
    /// Hidden, not Collapsed, by default, so the label's row keeps the marker's width whether or
    /// not it is shown.
    /// </summary>
    public static readonly DependencyProperty RequiredVisibilityProperty = DependencyProperty.Register("RequiredVisibility", typeof(Visibility), typeof(TextEditor), new PropertyMetadata(Visibility.Hidden));

    public static readonly DependencyProperty LabelVisibilityProperty = DependencyProperty.Register("LabelVisibility", typeof(Visibility), typeof(TextEditor), new PropertyMetadata(Visibility.Visible));
    public TextEditor()
    {
      this.InitializeComponent();
    }

    public string Text
    {
      get { return StringManip.ObjectToString(GetValue(TextProperty)); }
      set { SetValue(TextProperty, value); }
    }

    /// <summary>
    /// Typed object for assignment, but the getter hands back the converted string.
    /// </summary>
    public object LabelText
    {
      get { return StringManip.ObjectToString(GetValue(LabelTextProperty)); }
      set { SetValue(LabelTextProperty, value); }
    }

    public object LabelTooltip
    {
      get { return StringManip.ObjectToString(GetValue(LabelTooltipProperty)); }
      set { SetValue(LabelTooltipProperty, value); }
    }

    public Visibility RequiredVisibility
    {
      get { return (Visibility)GetValue(RequiredVisibilityProperty); }
      set { SetValue(RequiredVisibilityProperty, value); }
    }

    public Visibility LabelVisibility
    {
      get { return (Visibility)GetValue(LabelVisibilityProperty); }
      set { SetValue(LabelVisibilityProperty, value); }
    }
  }
}
