/*
 * Contract for objects carrying a read-write SwitchGUID Guid value.
 */
using System;

namespace Unique.CoreBase.DTO
{
    public interface ISwitchGUIDField
    {
        Guid SwitchGUID { get; set; }
    }
}
