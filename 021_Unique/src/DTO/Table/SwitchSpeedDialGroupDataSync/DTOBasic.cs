/*
 * Maps one SwitchSpeedDialGroupDataSync row to a serializable object, keyed by GUID and linked to
 * a sync project by SyncProjectGUID. Apart from the key, the project link and three state fields,
 * the columns come in pairs: a plain value and a CAIRS value for the group, the range bounds, the
 * member, position, number and name. NPoco's ExplicitColumns mapping and the project's reflection
 * attributes both name every column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSpeedDialGroupDataSync
{
    [Serializable()]
    [Utilities.DTO.Reflection.TableOrView("SwitchSpeedDialGroupDataSync")]
    [TableName("SwitchSpeedDialGroupDataSync")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey()]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("SyncProjectGUID")]
        [Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }
        /// <summary>
        /// ProcessingState and RecordState are single bytes holding 0 to 255; their codes are not
        /// defined in this class.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Processing_State")]
        [Column("Processing_State")]
        public byte ProcessingState { get; set; }
        [Utilities.DTO.Reflection.Column("Record_State")]
        [Column("Record_State")]
        public byte RecordState { get; set; }
        [Utilities.DTO.Reflection.Column("Status")]
        [Column("Status")]
        public string Status { get; set; }
        /// <summary>
        /// The group and member links are nullable Guids, so a row can carry either, both or
        /// neither; a null value corresponds to a database NULL.
        /// </summary>
        [Utilities.DTO.Reflection.Column("SwitchSpeedDialGroupGUID")]
        [Column("SwitchSpeedDialGroupGUID")]
        public Guid? SwitchSpeedDialGroupGUID { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchSpeedDialGroupGUID_CAIRS")]
        [Column("SwitchSpeedDialGroupGUID_CAIRS")]
        public Guid? SwitchSpeedDialGroupGUIDCAIRS { get; set; }
        [Utilities.DTO.Reflection.Column("Begin_Range")]
        [Column("Begin_Range")]
        public string BeginRange { get; set; }
        [Utilities.DTO.Reflection.Column("Begin_Range_CAIRS")]
        [Column("Begin_Range_CAIRS")]
        public string BeginRangeCAIRS { get; set; }
        [Utilities.DTO.Reflection.Column("End_Range")]
        [Column("End_Range")]
        public string EndRange { get; set; }
        [Utilities.DTO.Reflection.Column("End_Range_CAIRS")]
        [Column("End_Range_CAIRS")]
        public string EndRangeCAIRS { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchSpeedDialGroupMemberGUID")]
        [Column("SwitchSpeedDialGroupMemberGUID")]
        public Guid? SwitchSpeedDialGroupMemberGUID { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchSpeedDialGroupMemberGUID_CAIRS")]
        [Column("SwitchSpeedDialGroupMemberGUID_CAIRS")]
        public Guid? SwitchSpeedDialGroupMemberGUIDCAIRS { get; set; }
        /// <summary>
        /// Position and PositionCAIRS are nullable bytes, so each holds 0 to 255 or null.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Position")]
        [Column("Position")]
        public byte? Position { get; set; }
        [Utilities.DTO.Reflection.Column("Position_CAIRS")]
        [Column("Position_CAIRS")]
        public byte? PositionCAIRS { get; set; }
        /// <summary>
        /// Number and Name are plain strings with no length or format rule set here; each has a
        /// matching CAIRS string below.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Number")]
        [Column("Number")]
        public string Number { get; set; }
        [Utilities.DTO.Reflection.Column("Number_CAIRS")]
        [Column("Number_CAIRS")]
        public string NumberCAIRS { get; set; }
        [Utilities.DTO.Reflection.Column("Name")]
        [Column("Name")]
        public string Name { get; set; }
        [Utilities.DTO.Reflection.Column("Name_CAIRS")]
        [Column("Name_CAIRS")]
        public string NameCAIRS { get; set; }

        /// <summary>
        /// Makes a shallow copy; Guids, bytes and their nullable forms are values and strings are
        /// immutable, so the copy shares no mutable state with its source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
