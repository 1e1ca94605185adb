namespace Unique.Meta.Report
{
    /// <summary>
    /// The part of a report a field is used in.
    /// </summary>
    public enum ParameterType
    {
        Display,
        Search,
        Sort
    }
}
