namespace Unique.Framework.DataMask
{
    /// <summary>
    /// One mask as a help list shows it: how it is written (Key) and what it does (Description).
    /// </summary>
    public class MaskItemHelpModel
    {
        public MaskItemHelpModel(string key, string description)
        {
            Key = key;
            Description = description;
        }

        public string Key { get; private set; }

        public string Description { get; private set; }
    }
}
