namespace Unique.Meta
{
    /// <summary>
    /// One value of a metadata change: the raw value as stored, and the text shown for it, which a
    /// FieldTranslation fills in (LoadSingleValue).
    /// </summary>
    public class MetaChangeCustomValue
    {
        public object Raw { get; set; }

        public string Display { get; set; }
    }
}
