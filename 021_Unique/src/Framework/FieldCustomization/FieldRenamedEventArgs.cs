using System;

namespace Unique.Framework.FieldCustomization
{
    /// <summary>
    /// The field customization row that renamed a field: its GUID, the table (empty when the
    /// rename applies everywhere), and the field's original and custom names.
    /// </summary>
    public class FieldRenamedEventArgs : EventArgs
    {
        public Guid FieldCustomizationGuid { get; set; }
        public string TableName { get; set; }
        public string OriginalFieldName { get; set; }
        public string CustomFieldName { get; set; }
    }
}
