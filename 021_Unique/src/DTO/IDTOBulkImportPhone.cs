/*
 * Adds a template GUID, a directory number, a nullable short button number and a configured set
 * GUID to the location contract.
 */
using System;

namespace Unique.DTO
{
    public interface IDTOBulkImportPhone : IDTOBulkImportLocation
    {
        Guid? StandardSetTemplateGUID { get; set; }

        string StandardDirectoryNumber { get; set; }

        short? ButtonNumber { get; set; }

        Guid? ConfiguredSetGUID { get; set; }
    }
}
