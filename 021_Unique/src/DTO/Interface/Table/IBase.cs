using System;

namespace Unique.DTO.Interface.Table
{
    /// <summary>
    /// The identity of a record: the GUID of the row it stands for.
    /// </summary>
    public interface IBase
    {
        Guid Guid { get; set; }
    }
}
