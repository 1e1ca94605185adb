/*
 * Exposes only a read-write, non-nullable StandardSetDeviceGUID.
 */
using System;

namespace Unique.DTO
{
    public interface IDTOStandardSetAssoc
    {
        Guid StandardSetDeviceGUID { get; set; }
    }
}
