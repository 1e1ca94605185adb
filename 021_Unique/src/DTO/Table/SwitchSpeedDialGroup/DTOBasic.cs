/*
 * Maps one SwitchSpeedDialGroup row, keyed by GUID and tied to a switch by SwitchGUID, to a
 * serializable object with a group number and a begin and end range. NPoco's explicit mapping and
 * the project's reflection attributes name each column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSpeedDialGroup
{
    [Serializable()]
    [Utilities.DTO.Reflection.TableOrView("SwitchSpeedDialGroup")]
    [TableName("SwitchSpeedDialGroup")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey()]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        [Utilities.DTO.Reflection.Column("GroupNumber")]
        [Column("GroupNumber")]
        public string GroupNumber { get; set; }
        /// <summary>
        /// The range bounds are strings, and nothing here checks that BeginRange comes before
        /// EndRange.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Begin_Range")]
        [Column("Begin_Range")]
        public string BeginRange { get; set; }
        [Utilities.DTO.Reflection.Column("End_Range")]
        [Column("End_Range")]
        public string EndRange { get; set; }

        /// <summary>
        /// Makes a shallow copy; Guids are values and strings are immutable, so the copy is
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
