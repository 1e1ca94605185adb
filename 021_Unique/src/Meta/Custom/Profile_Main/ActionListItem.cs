/*
 * Pairs a display caption with the key of one action.
 */
namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionListItem
    {
        public string Caption { get; set; }
        public string Key { get; set; }
    }
}
