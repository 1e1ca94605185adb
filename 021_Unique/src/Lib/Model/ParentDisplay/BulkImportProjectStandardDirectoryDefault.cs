/*
 * Re-declares the standard directory default display model under ParentDisplay and adds no
 * members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectStandardDirectoryDefault : Unique.Lib.Model.Display.BulkImportProjectStandardDirectoryDefault
    {
    }
}
