/*
 * Maps one ObjectStorage row, a string key with its string value, to an object, and ObjectKey is
 * the primary key under both attribute sets. The type implements IDTOBase but not GUIDField. Copy
 * returns a shallow clone, which shares the two immutable strings.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ObjectStorage
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdObjectKey)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdObjectKey)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdObjectKey)]
        public string ObjectKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdObjectValue)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdObjectValue)]
        public string ObjectValue { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
