/*
 * Processes whichever block of a bulk change is current.
 */
namespace Unique.Framework.BulkChange
{
    public interface IBlockManager
    {
        void ProcessCurrentBlock();
    }
}
