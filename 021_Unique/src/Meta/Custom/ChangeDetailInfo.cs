/*
 * Holds the new and old key/value pairs of one field change, which BaseCustom.SetDetailValues
 * produces and MetaChange consumes.
 */
namespace Unique.Meta.Custom
{
    public class ChangeDetailInfo
    {
        public string NewKey { get; set; }
        public string NewValue { get; set; }

        public string OldKey { get; set; }
        public string OldValue { get; set; }

        public ChangeDetailInfo()
        {
        }

        /// <summary>
        /// Copies each key into its value, so ("5", "3") gives NewValue "5" and OldValue "3".
        /// </summary>
        public ChangeDetailInfo(string newKey, string oldKey)
        {
            NewKey = newKey;
            NewValue = newKey;
            OldKey = oldKey;
            OldValue = oldKey;
        }

        public ChangeDetailInfo(string newKey, string newValue, string oldKey, string oldValue)
        {
            NewKey = newKey;
            NewValue = newValue;
            OldKey = oldKey;
            OldValue = oldValue;
        }
    }
}
