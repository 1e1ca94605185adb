/*
 * Exposes only a read-write, non-nullable StandardButtonGUID.
 */
using System;

namespace Unique.DTO
{
    public interface IDTOStandardButtonAssoc
    {
        Guid StandardButtonGUID { get; set; }
    }
}
