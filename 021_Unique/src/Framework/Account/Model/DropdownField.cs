using System;

namespace Unique.Bindable
{
    /// <summary>
    /// A bindable dropdown value: the text shown for the chosen item (AccountReference adds the
    /// item's Guid).
    /// </summary>
    [Serializable()]
    public class DropdownField : SimpleField<string>
    {
    }
}
