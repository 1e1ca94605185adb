/*
 * Loads all data in one call and reports through the given model state.
 */
namespace Unique.Framework.Dropdown.Data
{
    public interface IBulkLoader
    {
        void LoadAll(Unique.Utilities.ModelState p_modelState);
    }
}
