/*
 * Byte-backed pane kinds with explicit values, so stored numbers map to Table or Form.
 */
namespace Unique.Meta.Def
{
    public enum PaneType : byte
    {
        Table=0,
        Form=1
    }    
}
