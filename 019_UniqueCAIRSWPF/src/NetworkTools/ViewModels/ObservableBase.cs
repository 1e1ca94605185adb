/*
 * Base for view models that raise PropertyChanged, rejecting blank property names rather than
 * signalling that every property changed.
 */
using System.Diagnostics.CodeAnalysis;
using System.ComponentModel;

namespace Unique.CAIRS.WPF.NetworkTools.ViewModels
{
  public abstract class ObservableBase : INotifyPropertyChanged
  {
    public event PropertyChangedEventHandler PropertyChanged;

    [SuppressMessage("Microsoft.Design", "CA1062:Validate arguments of public methods", MessageId = "1",

        Justification = "By design: allows any property name")]
    protected virtual void OnPropertyChanged(string propertyName)
    {
      // Whitespace-only names are rejected too, so subclasses cannot request a full refresh this
      // way.
      if (string.IsNullOrWhiteSpace(propertyName))
        throw new System.ArgumentException(
                                           "Argument \"propertyName\" cannot be null or empty.", "propertyName");

      // Does nothing when no handler is subscribed.
      PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
    }
  }
}
