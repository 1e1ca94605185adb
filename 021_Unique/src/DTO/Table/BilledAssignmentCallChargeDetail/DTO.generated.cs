/*
 * Maps one BilledAssignmentCallChargeDetail row to an object keyed by CallRecordGUID. Each member
 * carries both the NPoco mapping attributes and a second set of table, key and column attributes.
 * Copy gives a copy of the row that can be edited.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallChargeDetail {
[Serializable]
    [TableOrView("BilledAssignmentCallChargeDetail")]
    [Unique.Lib.NPoco.TableName("BilledAssignmentCallChargeDetail")]
    [Unique.Lib.NPoco.PrimaryKey("CallRecordGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase {

        /// <summary>
        /// Both column attributes name the same column, so a rename must change both. Under NPoco's
        /// ExplicitColumns rule, a property without the NPoco Column attribute is left unmapped.
        /// </summary>
        [PrimaryKey]
        [Column("CallRecordGUID")]
        [Unique.Lib.NPoco.Column("CallRecordGUID")]
        public System.Guid CallRecordGUID { 
            get;
            set; 
        }

        [Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { 
            get;
            set; 
        }

        [Column("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
        public System.Decimal Cost { 
            get;
            set; 
        }

        /// <summary>
        /// The property name drops the underscores of Mission_Funded_Cost. The attributes carry the
        /// real column name.
        /// </summary>
        [Column("Mission_Funded_Cost")]
        [Unique.Lib.NPoco.Column("Mission_Funded_Cost")]
        public System.Decimal MissionFundedCost { 
            get;
            set; 
        }
        /// <summary>
        /// Make a shallow copy of an object to be used for edit purposes
        /// </summary>
        /// <returns name="editableCopy">DTOBasic</returns>
        public DTOBasic Copy() {
            // Every property is a Guid or a decimal, so editing the clone leaves the original
            // untouched.
            var editableCopy = (DTOBasic)MemberwiseClone();
            return editableCopy;
        }

#region SchemaInfo
#endregion

#region EndOfGenerated
#endregion

}
}
