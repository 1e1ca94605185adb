// DTO file for table SwitchSyncScheduleMain
namespace Unique.DTO.Table.SwitchSyncScheduleMain
{
    using Unique.Utilities.DTO.Reflection;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Each property carries two Column attributes, one read by the reflection helpers and one by
    /// the NPoco mapper. With ExplicitColumns the mapper maps only attributed properties, so a new
    /// column needs both attributes, each naming the same column.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncScheduleMain")]
    [TableName("SwitchSyncScheduleMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID {get;set;}

        /// <summary>
        /// The four sync columns are stored as single bytes, not bools, so values other than 0 and
        /// 1 pass through unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Sync_Schedule")]
        [Unique.Lib.NPoco.Column("Sync_Schedule")]
        public byte SyncSchedule {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Sync_On_Demand")]
        [Unique.Lib.NPoco.Column("Sync_On_Demand")]
        public byte SyncOnDemand {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Sync_Local_Change")]
        [Unique.Lib.NPoco.Column("Sync_Local_Change")]
        public byte SyncLocalChange {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Sync_Switch_Change")]
        [Unique.Lib.NPoco.Column("Sync_Switch_Change")]
        public byte SyncSwitchChange {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description {get;set;}

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every field is a value type or an immutable
        /// string, so changing the copy never alters the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
