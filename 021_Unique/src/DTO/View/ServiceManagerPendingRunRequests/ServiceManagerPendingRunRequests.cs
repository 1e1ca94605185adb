/*
 * Maps rows of the ServiceManagerPendingRunRequests table or view to DTOBasic objects, each
 * holding a row key, an action name and an optional run time. SchemaDef holds the column names as
 * compile-time constants, and SchemaName returns the same names at run time, optionally prefixed
 * with the table name. DTOBasic carries the values under Column attributes that repeat those
 * names. All three must be edited together when a column is renamed, added or dropped.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
namespace Unique.DTO.View.ServiceManagerPendingRunRequests
{
    #region DTOs

    //********************************
    //******** Schema Definition *****
    //********************************
    #region Schema Definition
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their strings are copied into any calling assembly at compile time.
        /// Callers must be rebuilt after a value here changes.
        /// </summary>
        public const string TableOrViewName = "ServiceManagerPendingRunRequests";
        public const string FdGUID = "GUID";
        public const string FdServiceActionName = "Service_Action_Name";
        public const string FdDesiredRunDateandTime = "Desired_Run_Date_and_Time";
    }
    #endregion

    //********************************
    //******** Schema DB Name  **************
    //********************************
    #region Schema DB Name 
    public class SchemaName
    {

        public string TableOrViewName() { return "ServiceManagerPendingRunRequests"; }
        /// <summary>
        /// Returns the bare column name, or with includeTableName true the table-qualified form.
        /// For example, FnGUID(true) gives "ServiceManagerPendingRunRequests.GUID". The table name
        /// is a literal in each method rather than a call to TableOrViewName().
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerPendingRunRequests", val) : val;
        }
        public string FnServiceActionName(bool includeTableName = false)
        {
            var val = "Service_Action_Name";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerPendingRunRequests", val) : val;
        }
        public string FnDesiredRunDateandTime(bool includeTableName = false)
        {
            var val = "Desired_Run_Date_and_Time";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerPendingRunRequests", val) : val;
        }

    };

    #endregion

    #region DTOBasic



    /// <summary>
    /// Each property has two Column attributes, one per library, and both must give the same name.
    /// Under ExplicitColumns, only properties with a Column attribute are mapped.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("ServiceManagerPendingRunRequests")]
    [TableName("ServiceManagerPendingRunRequests")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A shallow MemberwiseClone is enough for an independent copy, because every property is a
        /// value type or an immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        //********************************
        //********* Properties **********
        //********************************
        #region Properties

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Service_Action_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Service_Action_Name")]
        public string ServiceActionName { get; set; }

        /// <summary>
        /// Nullable, so a row without a run time reads back as null rather than as a default date.
        /// </summary>
        [Unique.Lib.NPoco.Column("Desired_Run_Date_and_Time")]
        [Unique.Utilities.DTO.Reflection.Column("Desired_Run_Date_and_Time")]
        public DateTime? DesiredRunDateandTime { get; set; }

        #endregion

    }
    #endregion

    #endregion
}
