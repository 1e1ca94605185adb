/*
 * Adds an optional building GUID and floor, room and jack strings to the billable contract.
 */
using System;
namespace Unique.DTO
{
    public interface IDTOBulkImportLocation : IDTOBulkImportBillable
    {
        Guid? BuildingGUID { get; set; }

        string Floor { get; set; }

        string Room { get; set; }

        string Jack { get; set; }
    }
}
