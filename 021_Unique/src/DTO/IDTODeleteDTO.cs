/*
 * Exposes only a read-write, non-nullable GUID.
 */
using System;

namespace Unique.DTO
{
    public interface IDTODeleteDTO
    {
        Guid GUID { get; set; }
    }
}
