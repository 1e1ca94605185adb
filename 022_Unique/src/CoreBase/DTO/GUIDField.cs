/*
 * Contract for any object exposing a read-write Guid identifier.
 */
using System;

namespace Unique.CoreBase.DTO
{
   public interface GUIDField
    {
        Guid GUID { get; set; }
    }
}
