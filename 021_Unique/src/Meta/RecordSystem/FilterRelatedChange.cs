using Unique.Meta.Cache;
using Unique.Meta.DBSchema;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// The display text of a changed field's values (SaveBase's history of a saved edit).
    /// </summary>
    public static class FilterRelatedChange
    {
        /// <summary>
        /// The text the field's translation (its TranslationKey: a lookup list, or the display
        /// fields of the referenced record) gives for the stored value; null when it gives none.
        /// </summary>
        public static string GetNewKeyValueFromTable(string rawValue, FieldDefinition fieldDefinition)
        {
            FieldTranslation translation = MetadataCache.Instance.FetchTranslationByKey(fieldDefinition.TranslationKey);
            var value = new MetaChangeCustomValue { Raw = rawValue };
            return translation != null && translation.LoadSingleValue(value) ? value.Display : null;
        }
    }
}
