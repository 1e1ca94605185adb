/*
 * Adds a nullable SiteGUID, which every shown bulk-import contract above the base inherits.
 */
using System;
namespace Unique.DTO
{
    public interface IDTOBulkImportSite : IDTOBulkImportBase
    {
        System.Guid? SiteGUID { get; set; }
    }
}
