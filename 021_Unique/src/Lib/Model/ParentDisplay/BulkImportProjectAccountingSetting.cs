/*
 * Re-declares the accounting setting display model under ParentDisplay and adds no members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectAccountingSetting : Unique.Lib.Model.Display.BulkImportProjectAccountingSetting
    {
    }
}
