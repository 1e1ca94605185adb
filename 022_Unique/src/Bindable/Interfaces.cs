namespace Unique.Bindable
{
    /// <summary>
    /// A model that knows whether it was edited since it was loaded or saved.
    /// </summary>
    public interface ITrackChanges
    {
        bool HasChanges { get; }
    }

    /// <summary>
    /// The top record of a bindable screen: the adaptive data view builds its editors from the
    /// record's properties, and the owner checks the record before it is saved.
    /// </summary>
    public interface IBindingMaster
    {
        bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues);
        bool Validate(bool throwExceptionIfNotValid);
    }

    /// <summary>
    /// A record that can be marked for deletion; the deletion is carried out when it is saved.
    /// </summary>
    public interface IDeletableRecord
    {
        bool IsDeleted { get; set; }
    }

    /// <summary>
    /// A value or section whose editors may be hidden or shown read-only.
    /// </summary>
    public interface IConditionalAvailability
    {
        bool IsHidden { get; }
        bool IsReadOnly { get; }
    }

    /// <summary>
    /// A set of records of one kind shown as a grid: one row per record property, with the
    /// columns taken from TemplateRecord's HeaderLabel properties.
    /// </summary>
    public interface IMultiValueSet
    {
        IMultiValueRecord TemplateRecord { get; }
    }

    /// <summary>
    /// One record of an IMultiValueSet; its HeaderLabel properties are its columns.
    /// </summary>
    public interface IMultiValueRecord
    {
    }

    /// <summary>
    /// A bound value that is edited as a single value of type T.
    /// </summary>
    public interface ISimpleField<T>
    {
        T Value { get; set; }
    }

    /// <summary>
    /// A bound value that is shown but not edited.
    /// </summary>
    public interface IReadonlyField
    {
    }

    /// <summary>
    /// A bound value chosen from a drop-down list.
    /// </summary>
    public interface IDropdownBase
    {
    }

    /// <summary>
    /// A bound value chosen through a selection screen of its own.
    /// </summary>
    public interface ISelectCustomData
    {
    }
}
