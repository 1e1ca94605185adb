/*
 * Maps one BilledAssignmentCallsBySiteOrganizationAndExtension row to an object keyed by GUID.
 * Each row links a billed history entry to an optional site, organization and type of service,
 * with a directory number, a call type and cost and call totals. Each member carries both the
 * NPoco attributes and a second set of table, key and column attributes. Copy returns a copy of
 * the row that can be edited.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallsBySiteOrganizationAndExtension {
[Serializable]
    [TableOrView("BilledAssignmentCallsBySiteOrganizationAndExtension")]
    [Unique.Lib.NPoco.TableName("BilledAssignmentCallsBySiteOrganizationAndExtension")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase , GUIDField {

        /// <summary>
        /// Both column attributes name the same column, so a rename must change both. Under NPoco's
        /// ExplicitColumns rule, a property without the NPoco Column attribute is not mapped.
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
        /// SiteGUID, OrgGUID and TypeOfServiceGUID are nullable, so a row may leave any of them
        /// unset. BilledHistoryGUID is a plain Guid and always holds a value.
        /// </summary>
        [Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Nullable<System.Guid> SiteGUID { 
            get;
            set; 
        }

        [Column("OrgGUID")]
        [Unique.Lib.NPoco.Column("OrgGUID")]
        public System.Nullable<System.Guid> OrgGUID { 
            get;
            set; 
        }

        /// <summary>
        /// DirectoryNumber and CallType are strings, so they can hold null.
        /// </summary>
        [Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public System.String DirectoryNumber { 
            get;
            set; 
        }

        [Column("Call_Type")]
        [Unique.Lib.NPoco.Column("Call_Type")]
        public System.String CallType { 
            get;
            set; 
        }

        [Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Nullable<System.Guid> TypeOfServiceGUID { 
            get;
            set; 
        }

        [Column("Total_Cost")]
        [Unique.Lib.NPoco.Column("Total_Cost")]
        public System.Decimal TotalCost { 
            get;
            set; 
        }

        /// <summary>
        /// CallCount and TotalMinutes may be null, while TotalCost and MissionFundedCost are plain
        /// decimals that always hold a value.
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
            // Every property is a value type, a nullable value or an immutable string, so editing
            // the clone leaves the original unchanged.
            var editableCopy = (DTOBasic)MemberwiseClone();
            return editableCopy;
        }

#region SchemaInfo
#endregion

#region EndOfGenerated
#endregion

}
}
