/*
 * Maps one SystemRelatedRecord row, which pairs a parent GUID with a child GUID, for the NPoco
 * mapper and the reflection-based DTO layer.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemRelatedRecord
{
    /// <summary>
    /// The two GUIDs together form a composite key. NPoco gets them as one comma-separated list,
    /// and the reflection layer marks each property with its own PrimaryKey attribute.
    /// </summary>
    [Serializable]
    [TableOrView("SystemRelatedRecord")]
    [TableName("SystemRelatedRecord"), Unique.Lib.NPoco.PrimaryKey("ChildRecordGUID,ParentRecordGUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ParentRecordGUID")]
        [Unique.Lib.NPoco.Column("ParentRecordGUID")] public Guid ParentRecordGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ChildRecordGUID")]
        [Unique.Lib.NPoco.Column("ChildRecordGUID")] public Guid ChildRecordGUID { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
