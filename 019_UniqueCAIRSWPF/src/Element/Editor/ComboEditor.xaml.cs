/*
 * Code-behind for a labelled combo-box editor that exposes five dependency properties for its XAML
 * to bind to: the edited text, label content, label tooltip, required-marker visibility and label
 * visibility. The Text, LabelText and LabelTooltip getters pass the stored value through
 * StringManip.ObjectToString, so code reading them gets a string even though two of them are typed
 * object. XAML bindings read the dependency properties directly, so that conversion applies only
 * to code that goes through the CLR wrappers.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Element.Editor
{
  public partial class ComboEditor : UserControl
  {
    public static readonly DependencyProperty TextProperty = DependencyProperty.Register("Text", typeof(string), typeof(ComboEditor));

    public static readonly DependencyProperty LabelTextProperty = DependencyProperty.Register("LabelText", typeof(object), typeof(ComboEditor));

    public static readonly DependencyProperty LabelTooltipProperty = DependencyProperty.Register("LabelTooltip", typeof(object), typeof(ComboEditor));

    /// <summary>
    /// Defaults to Hidden, which keeps the marker's layout space reserved while it is invisible.
    /// </summary>
    public static readonly DependencyProperty RequiredVisibilityProperty = DependencyProperty.Register("RequiredVisibility", typeof(Visibility), typeof(ComboEditor), new PropertyMetadata(Visibility.Hidden));

    /// <summary>
    /// The label is shown unless a caller sets this.
    /// </summary>
    public static readonly DependencyProperty LabelVisibilityProperty = DependencyProperty.Register("LabelVisibility", typeof(Visibility), typeof(ComboEditor), new PropertyMetadata(Visibility.Visible));

    public ComboEditor()
    {
      this.InitializeComponent();
    }

    public string Text
    {
      get { return StringManip.ObjectToString(GetValue(TextProperty)); }
      set { SetValue(TextProperty, value); }
    }

    /// <summary>
    /// Declared as object so any content can be assigned, but the getter returns the ObjectToString
    /// result.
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
