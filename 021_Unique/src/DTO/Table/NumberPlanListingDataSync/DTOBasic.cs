/*
 * Maps one row of the NumberPlanListingDataSync table to a serializable object carrying two
 * attribute sets, one from Unique.Lib.NPoco and one from Unique.Utilities.DTO.Reflection. Both
 * sets name the same columns, so a renamed column must be edited in each. The Compare class in
 * this namespace checks all these properties for equality, and Copy gives a duplicate that can be
 * changed on its own.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanListingDataSync
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties marked with its Column attribute, so a new
    /// property without one is ignored by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("NumberPlanListingDataSync")]
    [TableName("NumberPlanListingDataSync")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is declared twice, by the class-level NPoco PrimaryKey and by this reflection
        /// PrimaryKey attribute; both point at GUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]
        [Unique.Lib.NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }
        
        /// <summary>
        /// Processing_State and Record_State are non-nullable bytes, so each holds 0 to 255 and is
        /// 0 on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Processing_State")]
        [Unique.Lib.NPoco.Column("Processing_State")]
        public byte ProcessingState { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Record_State")]
        [Unique.Lib.NPoco.Column("Record_State")]
        public byte RecordState { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public string Status { get; set; }
        
        /// <summary>
        /// From here on every value type is nullable, so each can stay unset; the two string
        /// properties below can also be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
        public Guid? NumberPlanListingGUIDCAIRS { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        public Guid? NumberPlanGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID_CAIRS")]
        public Guid? NumberPlanGUIDCAIRS { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Number_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Number_CAIRS")]
        public string DirectoryNumberCAIRS { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Number_Type")]
        [Unique.Lib.NPoco.Column("Number_Type")]
        public byte? NumberType { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Number_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("Number_Type_CAIRS")]
        public byte? NumberTypeCAIRS { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
        public Guid? SwitchGUIDCAIRS { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Deleted")]
        [Unique.Lib.NPoco.Column("Date_Last_Deleted")]
        public DateTime? DateLastDeleted { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Deleted_CAIRS")]
        [Unique.Lib.NPoco.Column("Date_Last_Deleted_CAIRS")]
        public DateTime? DateLastDeletedCAIRS { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy, but every property is a value type or an immutable
        /// string, so changing the copy never affects the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
