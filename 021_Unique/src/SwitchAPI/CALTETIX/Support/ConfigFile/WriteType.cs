/*
 * Lists three kinds of output: comment, attribute or data.
 */
namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    public enum WriteType
    {
        Comment,
        Attribute,
        Data,
    }

}
