/*
 * A bulk import item that can be included or left out.
 */
namespace Unique.Framework.BulkImport.Model
{
    public interface IBulkImportItemModel
    {
        bool Included { get; set; }
    }
}
