/*
 * Maps one SwitchSpecificDef row, keyed by GUID, to a serializable object holding two strings,
 * MetadataKey and SwitchOption. Each column is named in both NPoco's attributes and the project's
 * reflection attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSpecificDef
{
    [Serializable()]
    [Utilities.DTO.Reflection.TableOrView("SwitchSpecificDef")]
    [TableName("SwitchSpecificDef")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey()]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("MetadataKey")]
        [Column("MetadataKey")]
        public string MetadataKey { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchOption")]
        [Column("SwitchOption")]
        public string SwitchOption { get; set; }

        /// <summary>
        /// Makes a shallow copy; both strings are immutable, so setting a property on the copy does
        /// not affect the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
