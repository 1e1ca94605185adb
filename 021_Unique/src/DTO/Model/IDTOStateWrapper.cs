/*
 * Pairs settable IsNew and IsDeleted flags with read-only IsUpdated and HasAnyChanges, and adds
 * SaveDTO and lookups for the table name and record GUID.
 */
using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO.Model
{
    public interface IDTOStateWrapper
    {
        void SaveDTO();

        bool IsNew { get; set; }

        bool IsDeleted { get; set; }

        bool IsUpdated { get; }

        bool HasAnyChanges { get; }

        string GetTableName();

        Guid GetRecordGuid();
    }
}
