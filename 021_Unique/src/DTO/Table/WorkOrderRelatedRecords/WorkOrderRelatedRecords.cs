/*
 * Maps the WorkOrderRelatedRecords table, keyed on a single GUID column, to a DTO with eight
 * further columns, and groups the helpers that name, compare and query it. SchemaDef holds each
 * column name once as a constant. SchemaName reads those constants through methods that can prefix
 * the table name, for code that needs the names at run time through an instance. DTOBasic repeats
 * the same names inside its Column attributes and implements GUIDField alongside IDTOBase.
 * Compare.IsMatch checks all nine properties in order and stops at the first difference, while
 * Query.GetHelper builds a fresh query object tied to DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.WorkOrderRelatedRecords
{
    using System;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region SchemaDefintion - Implements Schema Name/Values that can be used to drive other systems. i.e. Asynchronous Connectivity

    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderRelatedRecords";

        public const string FdGUID = "GUID";

        public const string FdOrderGUID = "OrderGUID";

        public const string FdRecordGUID = "RecordGUID";

        public const string FdActionKeyGUID = "ActionKeyGUID";

        public const string FdActivityDate = "ActivityDate";

        public const string FdComponentType = "ComponentType";

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdAltGUID = "AltGUID";

        /// <summary>
        /// The column name carries underscores, which the constant and the DTO property drop. Code
        /// that builds SQL must use this string, not the property name.
        /// </summary>
        public const string FdComponentNumberorName = "Component_Number_or_Name";
    }

    public class SchemaName
    {
        #region GeneratedBySchemaSmith

        /// <summary>
        /// Returns Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Returns the same constant as SchemaDef.TableOrViewName. The method form lets generic
            // code reach it through a SchemaName instance.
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
                // Example: FnGUID(true) returns "WorkOrderRelatedRecords.GUID", while FnGUID()
                // returns "GUID".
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
        /// Returns Field Name FdRecordGUID
        /// </summary>
        public string FnRecordGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdRecordGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdActionKeyGUID
        /// </summary>
        public string FnActionKeyGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdActionKeyGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdActivityDate
        /// </summary>
        public string FnActivityDate(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdActivityDate;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdComponentType
        /// </summary>
        public string FnComponentType(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdComponentType;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdBilledAssignmentGUID
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdBilledAssignmentGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdAltGUID
        /// </summary>
        public string FnAltGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdAltGUID;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdComponentNumberorName
        /// </summary>
        public string FnComponentNumberorName(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdComponentNumberorName;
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
    /// Three things must name the same column: the key string here, the PrimaryKey marker on GUID
    /// and SchemaDef.FdGUID. Renaming only one of them leaves the others pointing at the old name.
    /// </summary>
    [System.Serializable]
    [TableOrView("WorkOrderRelatedRecords")]
    [TableName("WorkOrderRelatedRecords")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column(name: "GUID")]
        
        public System.Guid GUID { get; set; }

        /// <summary>
        /// OrderGUID, RecordGUID and ActionKeyGUID are plain Guid values, so an unset value reads
        /// as Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
        [Unique.Lib.NPoco.Column(name: "OrderGUID")]
        
        public System.Guid OrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("RecordGUID")]
        [Unique.Lib.NPoco.Column(name: "RecordGUID")]
        
        public System.Guid RecordGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ActionKeyGUID")]
        [Unique.Lib.NPoco.Column(name: "ActionKeyGUID")]
        
        public System.Guid ActionKeyGUID { get; set; }

        /// <summary>
        /// A non-nullable DateTime, so an unset value is DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ActivityDate")]
        [Unique.Lib.NPoco.Column(name: "ActivityDate")]
        
        public System.DateTime ActivityDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ComponentType")]
        [Unique.Lib.NPoco.Column(name: "ComponentType")]
        
        public byte ComponentType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column(name: "BilledAssignmentGUID")]
        
        public System.Guid? BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AltGUID")]
        [Unique.Lib.NPoco.Column(name: "AltGUID")]
        
        public System.Guid? AltGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Component_Number_or_Name")]
        [Unique.Lib.NPoco.Column(name: "Component_Number_or_Name")]
        
        public string ComponentNumberorName { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow copy. Every field is a value type, a nullable value or an immutable string,
            // so changing the clone's properties leaves the source untouched.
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
            // Checks run in declaration order and return at the first mismatch. A null first or
            // second throws NullReferenceException here.
            if (first.GUID != second.GUID) { return false; }

            if (first.OrderGUID != second.OrderGUID) { return false; }

            if (first.RecordGUID != second.RecordGUID) { return false; }

            if (first.ActionKeyGUID != second.ActionKeyGUID) { return false; }

            // DateTime inequality compares ticks only, so equal times with different Kind values
            // still match.
            if (first.ActivityDate != second.ActivityDate) { return false; }

            if (first.ComponentType != second.ComponentType) { return false; }

            // This is a lifted comparison on Guid?: two nulls are equal, and a null against any
            // value is unequal.
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) { return false; }

            if (first.AltGUID != second.AltGUID) { return false; }

            // String != compares contents ordinally and case-sensitively, so "A1" and "a1" do not
            // match.
            if (first.ComponentNumberorName != second.ComponentNumberorName) { return false; }

            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>
            GetHelper()
        {
            // A new helper is created on every call; nothing is cached or shared between callers.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
