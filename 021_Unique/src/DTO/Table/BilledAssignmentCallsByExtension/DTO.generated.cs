/*
 * Maps one BilledAssignmentCallsByExtension row to an object keyed by GUID. It declares the
 * GUIDField interface next to IDTOBase. Each property carries both the NPoco column attribute and
 * a second column attribute with the same name. Copy returns a copy of the row that can be edited.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallsByExtension {
[Serializable]
    [TableOrView("BilledAssignmentCallsByExtension")]
    [Unique.Lib.NPoco.TableName("BilledAssignmentCallsByExtension")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase , GUIDField {

        /// <summary>
        /// A column rename must change both attributes. Under NPoco's ExplicitColumns rule, a
        /// property without the NPoco Column attribute is not mapped.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { 
            get;
            set; 
        }

        [Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { 
            get;
            set; 
        }

        /// <summary>
        /// DirectoryNumber is a string, so it can hold null. Cost and MissionFundedCost are plain
        /// decimals and always hold a value.
        /// </summary>
        [Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public System.String DirectoryNumber { 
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
        /// CallCount and TotalMinutes are the only nullable value columns here. A row can leave
        /// them unset, while the cost columns cannot.
        /// </summary>
        [Column("Call_Count")]
        [Unique.Lib.NPoco.Column("Call_Count")]
        public System.Nullable<System.Int32> CallCount { 
            get;
            set; 
        }

        [Column("Total_Minutes")]
        [Unique.Lib.NPoco.Column("Total_Minutes")]
        public System.Nullable<System.Double> TotalMinutes { 
            get;
            set; 
        }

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
            // The properties are Guids, decimals, nullable numbers and an immutable string, so
            // editing any property of the clone leaves the original unchanged.
            var editableCopy = (DTOBasic)MemberwiseClone();
            return editableCopy;
        }

#region SchemaInfo
#endregion

#region EndOfGenerated
#endregion

}
}
