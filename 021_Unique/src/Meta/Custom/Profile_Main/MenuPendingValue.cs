/*
 * Holds a JSON payload for one field of a pending menu key.
 */
namespace Unique.Meta.Custom.Profile_Main
{
    public class MenuPendingValue
    {
        public string FieldName { get; set; } 
        public string JSONData { get; set; } 
        public string MenuKey { get; set; }
    }
}
