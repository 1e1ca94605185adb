/*
 * Maps one SystemTaskListGroups row, a GUID key and a group name, for the NPoco mapper and the
 * reflection DTO layer.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListGroups
{
    [Serializable]
    [TableOrView("SystemTaskListGroups")]
    [TableName("SystemTaskListGroups"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Group_Name")]
        [Unique.Lib.NPoco.Column("Task_Group_Name")] public string TaskGroupName { get; set; }

        /// <summary>
        /// The class holds only a Guid and an immutable string, so the shallow MemberwiseClone copy
        /// is fully independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
