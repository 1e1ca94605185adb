/*
 * Holds a JSON payload for one field of a pending action key.
 */
namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionPendingValue
    {
        public string FieldName { get; set; }
        public string JSONData { get; set; } 
        public string ActionKey { get; set; } 
    }
}
