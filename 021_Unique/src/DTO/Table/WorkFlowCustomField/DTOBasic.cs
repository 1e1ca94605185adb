/*
 * Maps one WorkFlowCustomField row, keyed by GUID, to an object and names every column for both
 * the reflection helpers and NPoco. FieldType is a plain byte, so an unset value reads 0. Copy
 * returns a shallow MemberwiseClone whose fields are all values or immutable strings, so editing
 * the copy leaves the original unchanged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowCustomField
{
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowCustomField")]
    [TableName("WorkFlowCustomField")]
    [PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Group_Name")]
        [Column("Group_Name")]
        public String GroupName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Field_Name")]
        [Column("Field_Name")]
        public String FieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Field_Type")]
        [Column("Field_Type")]
        public byte FieldType { get; set; }

        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
