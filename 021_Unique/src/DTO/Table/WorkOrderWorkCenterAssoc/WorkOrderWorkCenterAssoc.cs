/*
 * Maps the WorkOrderWorkCenterAssoc table to a DTO and surrounds it with name, comparison and
 * query helpers. Rows are keyed on three columns together, OrderGUID, Time_Frame and
 * WorkCenterGUID, while a separate GUID column is kept outside the key. SchemaDef lists the raw
 * column names, several of which contain underscores that the property names drop. SchemaName
 * returns each name on demand, optionally qualified with the table name. Compare.IsMatch checks
 * all eleven properties, Copy gives a shallow clone, and Query.GetHelper pairs DTOBasic with
 * SchemaName in a new query object.
 */
namespace Unique.DTO.Table.WorkOrderWorkCenterAssoc
{
    using System;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region SchemaDefintion - Implements Schema Name/Values that can be used to drive other systems. i.e. Asynchronous Connectivity

    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderWorkCenterAssoc";

        public const string FdGUID = "GUID";

        public const string FdOrderGUID = "OrderGUID";

        /// <summary>
        /// Time_Frame, Current_Status and Optional_Stop keep underscores in the database name. The
        /// matching properties are TimeFrame, CurrentStatus and OptionalStop.
        /// </summary>
        public const string FdTimeFrame = "Time_Frame";

        public const string FdWorkCenterGUID = "WorkCenterGUID";

        public const string FdCurrentStatus = "Current_Status";

        public const string FdNotes = "Notes";

        public const string FdPositionInTimeFrame = "PositionInTimeFrame";

        public const string FdSentToUserGUID = "SentToUserGUID";

        public const string FdOptionalStop = "Optional_Stop";

        public const string FdAttnMsg = "AttnMsg";

        public const string FdIsRequiredInWorkFlow = "IsRequiredInWorkFlow";
    }

    public class SchemaName
    {
        #region GeneratedBySchemaSmith

        /// <summary>
        /// Returns Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Same value as SchemaDef.TableOrViewName, exposed as a method so generic code can
            // read it from a SchemaName instance.
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns Field Name FdGUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // FnGUID(true) returns "WorkOrderWorkCenterAssoc.GUID". A qualified name like this
                // tells columns apart when a query joins tables that share names such as GUID or
                // OrderGUID.
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdOrderGUID
        /// </summary>
        public string FnOrderGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrderGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdTimeFrame
        /// </summary>
        public string FnTimeFrame(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdTimeFrame;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdWorkCenterGUID
        /// </summary>
        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdWorkCenterGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdCurrentStatus
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCurrentStatus;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdNotes
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdNotes;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdPositionInTimeFrame
        /// </summary>
        public string FnPositionInTimeFrame(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdPositionInTimeFrame;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdSentToUserGUID
        /// </summary>
        public string FnSentToUserGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdSentToUserGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdOptionalStop
        /// </summary>
        public string FnOptionalStop(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOptionalStop;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdAttnMsg
        /// </summary>
        public string FnAttnMsg(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdAttnMsg;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdIsRequiredInWorkFlow
        /// </summary>
        public string FnIsRequiredInWorkFlow(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdIsRequiredInWorkFlow;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }
        #endregion
    }

    #endregion

    #region MainDTO - Implements standard types per field. Excludes Primary/Foriegn Key Constraints.

    /// <summary>
    /// The class-level key lists Time_Frame, which is the column name, not the property name
    /// TimeFrame. Its three entries must match the three properties marked PrimaryKey below.
    /// </summary>
    [System.Serializable]
    [TableOrView("WorkOrderWorkCenterAssoc")]
    [TableName("WorkOrderWorkCenterAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("OrderGUID,Time_Frame,WorkCenterGUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID carries no PrimaryKey marker; the key comes from the three marked columns, and GUID
        /// is an ordinary column that satisfies GUIDField.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column(name: "GUID")]
        
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
        [Unique.Lib.NPoco.Column(name: "OrderGUID")]
        
        public System.Guid OrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("Time_Frame")]
        [Unique.Lib.NPoco.Column(name: "Time_Frame")]
        
        public byte TimeFrame { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
        [Unique.Lib.NPoco.Column(name: "WorkCenterGUID")]
        
        public System.Guid WorkCenterGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column(name: "Current_Status")]
        
        public byte CurrentStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column(name: "Notes")]
        
        public string Notes { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PositionInTimeFrame")]
        [Unique.Lib.NPoco.Column(name: "PositionInTimeFrame")]
        
        public byte PositionInTimeFrame { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SentToUserGUID")]
        [Unique.Lib.NPoco.Column(name: "SentToUserGUID")]
        
        public System.Guid? SentToUserGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Optional_Stop")]
        [Unique.Lib.NPoco.Column(name: "Optional_Stop")]
        
        public bool? OptionalStop { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AttnMsg")]
        [Unique.Lib.NPoco.Column(name: "AttnMsg")]
        
        public string AttnMsg { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("IsRequiredInWorkFlow")]
        [Unique.Lib.NPoco.Column(name: "IsRequiredInWorkFlow")]
        
        public bool IsRequiredInWorkFlow { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow clone. Every field here is a value type, a nullable value or an immutable
            // string, so the copy and the source change independently.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Additional Implementation
    }

    #endregion

    public class Compare
    {
        /// <summary>
        /// Checks if first and second are equal.
        /// </summary>
        /// <param name="first">First item.</param>
        /// <param name="second">Second item.</param>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is compared first even though it is not part of the key, so rows with the same
            // key but different GUID values do not match. A null first or second throws
            // NullReferenceException at this first read.
            if (first.GUID != second.GUID) { return false; }

            if (first.OrderGUID != second.OrderGUID) { return false; }

            if (first.TimeFrame != second.TimeFrame) { return false; }

            if (first.WorkCenterGUID != second.WorkCenterGUID) { return false; }

            if (first.CurrentStatus != second.CurrentStatus) { return false; }

            // Ordinal, case-sensitive string comparison, where null and "" are unequal. A row with
            // an empty Notes field therefore differs from one holding null.
            if (first.Notes != second.Notes) { return false; }

            if (first.PositionInTimeFrame != second.PositionInTimeFrame) { return false; }

            // Guid? comparison: two nulls match, and null against a value does not.
            if (first.SentToUserGUID != second.SentToUserGUID) { return false; }

            // bool? comparison: null matches only null, so null against false counts as a
            // difference.
            if (first.OptionalStop != second.OptionalStop) { return false; }

            // AttnMsg follows the same string rules as Notes.
            if (first.AttnMsg != second.AttnMsg) { return false; }

            if (first.IsRequiredInWorkFlow != second.IsRequiredInWorkFlow) { return false; }

            return true;
        }
    }

    /// <summary>
    /// Inherits the shared table-query behaviour of CommonTableQuery for DTOBasic; GetHelper adds
    /// an instance form tied to SchemaName.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>
            GetHelper()
        {
            // Returns a new instance on each call; nothing is cached.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
