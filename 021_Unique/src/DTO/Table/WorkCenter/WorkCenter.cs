/*
 * Maps rows of the WorkCenter table to DTOBasic objects that hold a GUID and a name. For both
 * attribute families the key is Work_Center_Name, not GUID, even though the class implements
 * GUIDField. SchemaName gives the two column names, bare or prefixed with "WorkCenter.". Copy,
 * Compare.IsMatch and Query.GetHelper follow the same pattern as the other tables.
 */
using System;


using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.UtilityBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkCenter
{
    /// <summary>
    /// SchemaName
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkCenter";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string colName = "GUID";
            if (includeTableName) { colName = "WorkCenter." + colName; }
            return colName;
        }
        /// <summary>
        /// FnWorkCenterName(true) returns "WorkCenter.Work_Center_Name".
        /// </summary>
        public string FnWorkCenterName(bool includeTableName = false)
        {
            string colName = "Work_Center_Name";
            if (includeTableName) { colName = "WorkCenter." + colName; }
            return colName;
        }
    }
        
    /// <summary>
    /// Work Center
    /// </summary>
    [Serializable]

    [TableOrView("WorkCenter")]
    [TableName("WorkCenter")]
    [Unique.Lib.NPoco.PrimaryKey("Work_Center_Name")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

		#region Holding Variables


        // Normally DB readable/writable fields
        private Guid fnGUID = default(Guid);
        /// <summary>
        /// Holds the key value. It starts as null until it is set or a row is read into it.
        /// </summary>
        private string fnWorkCenterName = default(string);
        #endregion
        #region Db Preloaded Data Override



			
		#endregion
		#region Properties
        // Normally DB readable/writable fields
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get { return this.fnGUID; } set {this.fnGUID = value; }}
        /// <summary>
        /// The reflection PrimaryKey attribute sits on this property, and the class-level NPoco
        /// PrimaryKey names the same column, so the name string identifies a row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("Work_Center_Name")]
        [Unique.Lib.NPoco.Column("Work_Center_Name")]
        public string WorkCenterName { get { return this.fnWorkCenterName; } set {this.fnWorkCenterName = value; }}
        #endregion




        #region Improved Compare/Copy
        /// <summary>
        /// A shallow copy. The name string is shared and the Guid is duplicated.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null. The names compare by ordinal value, so "Line A" and
            // "line a" do not match.
            if (first.GUID != second.GUID) { return false; }
            if (first.WorkCenterName != second.WorkCenterName) { return false; }
            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
