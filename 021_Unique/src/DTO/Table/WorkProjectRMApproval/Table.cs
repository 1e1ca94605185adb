using System;
using System.Linq;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.WorkProjectRMApproval
{
    /// <summary>
    /// Both attribute sets name each column separately. A rename must change both, plus SchemaDef
    /// and SchemaName.
    /// </summary>
    [Serializable]
    [TableOrView("WorkProjectRMApproval")]
    [Unique.Lib.NPoco.TableName("WorkProjectRMApproval")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("WorkOrderProjectGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderProjectGUID")]
        public Guid WorkOrderProjectGUID { get; set; }
        /// <summary>
        /// This column is nullable, unlike WorkOrderProjectGUID, which holds Guid.Empty when never
        /// set.
        /// </summary>
        [Column("ResourceManagerGUID")]
        [Unique.Lib.NPoco.Column("ResourceManagerGUID")]
        public Guid? ResourceManagerGUID { get; set; }
        [Column("Review_Date")]
        [Unique.Lib.NPoco.Column("Review_Date")]
        public DateTime? ReviewDate { get; set; }
        /// <summary>
        /// A non-nullable single byte, so values range from 0 to 255 and an unset status reads as
        /// 0.
        /// </summary>
        [Column("Approval_Status")]
        [Unique.Lib.NPoco.Column("Approval_Status")]
        public Byte ApprovalStatus { get; set; }
        [Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// Shallow copy. Every member is a value type or an immutable string, so the copy shares no
        /// mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Class for comparing DTOBasic class
    /// Note: Before call IsMatch, need to make sure, values must be from the same type ie. Db to Db / App to App
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Bypasses Audit related columns (Record_History_Time_Stamp, Record_Created_Date, Record_Created_By, Record_Change_By) and Time Stamp
        /// Direct value comparison, doesn't support any data translation from one data type to another.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.WorkOrderProjectGUID != second.WorkOrderProjectGUID)
                return false;
            // Lifted comparison: two nulls are equal, and null against any value is not.
            if (first.ResourceManagerGUID != second.ResourceManagerGUID)
                return false;
            // DateTime equality compares ticks only, so two values with equal ticks match even
            // when their DateTimeKind differs.
            if (first.ReviewDate != second.ReviewDate)
                return false;
            if (first.ApprovalStatus != second.ApprovalStatus)
                return false;
            // String comparison is ordinal and case-sensitive, and null does not equal an empty
            // string.
            if (first.Notes != second.Notes)
                return false;
            return true;
        }
    }
}
