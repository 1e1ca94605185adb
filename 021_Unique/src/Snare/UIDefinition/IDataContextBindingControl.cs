namespace Unique.Snare.Navigation.UIDefinition
{
    /// <summary>
    /// A control whose bindings take their data from the DataContext that its host hands it.
    /// </summary>
    public interface IDataContextBindingControl
    {
        object DataContext { get; set; }
    }
}
