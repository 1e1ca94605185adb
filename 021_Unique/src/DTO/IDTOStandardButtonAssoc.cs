using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO {
    /// <summary>
    /// Interface for DTOs for StandardButton association tables
    /// </summary>
    public interface IDTOStandardButtonAssoc : IDTOBase, GUIDField {
        /// <summary>
        /// Key of the standard button row that this association row is attached to.
        /// </summary>
        Guid StandardButtonGUID {
            get;
            set;
        }
    }
}
