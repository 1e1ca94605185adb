using System;
using System.Linq;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.WorkProjectRMApprovalAssoc
{
    /// <summary>
    /// Each property carries two Column attributes naming the same column. A rename must update
    /// both, along with the SchemaDef and SchemaName entries.
    /// </summary>
    [Serializable]
    [TableOrView("WorkProjectRMApprovalAssoc")]
    [Unique.Lib.NPoco.TableName("WorkProjectRMApprovalAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("WorkPackageGUID")]
        [Unique.Lib.NPoco.Column("WorkPackageGUID")]
        public Guid WorkPackageGUID { get; set; }
        [Column("RMApprovalGUID")]
        [Unique.Lib.NPoco.Column("RMApprovalGUID")]
        public Guid RMApprovalGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. All three members are Guid values, so the copy
        /// shares no state with the original.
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
            // Both arguments must be non-null; a null one throws NullReferenceException here. Only
            // the three Guid columns exist, so a match means the whole row is equal.
            if (first.GUID != second.GUID)
                return false;
            if (first.WorkPackageGUID != second.WorkPackageGUID)
                return false;
            if (first.RMApprovalGUID != second.RMApprovalGUID)
                return false;
            return true;
        }
    }
}
