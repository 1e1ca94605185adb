using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using ReferenceDTO = Unique.DTO.Table.SystemNewRecordReference.DTOBasic;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// The SystemNewRecordReference row that the pending fields of a record being created
    /// (SystemPendingNew) are kept under until the record is saved.
    /// </summary>
    public static class NewRecordReference
    {
        public static ReferenceDTO CreateNewRecordReference(string metadataKey, Guid userGuid)
        {
            return new ReferenceDTO()
            {
                GUID = Guid.NewGuid(),
                MetadataKey = metadataKey,
                UserGUID = userGuid
            };
        }

        public static void InsertNewRecordReference(ReferenceDTO newRecordReference)
        {
            CommonTableQuery<ReferenceDTO>.Insert(newRecordReference);
        }
    }
}
