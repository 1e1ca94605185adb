/*
 * Maps the WorkOrderOrgAssoc table to a DTO and adds name, comparison and query helpers around it.
 * Each row holds two Guid columns, and the two together form the key. SchemaDef keeps the raw
 * names as constants. SchemaName returns them through instance methods, so generic code can ask
 * for a column name, optionally qualified with the table name. Query.GetHelper returns a query
 * object typed by DTOBasic and SchemaName, and Compare.IsMatch checks two rows field by field.
 */
namespace Unique.DTO.Table.WorkOrderOrgAssoc
{
    using System;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region SchemaDefintion - Implements Schema Name/Values that can be used to drive other systems. i.e. Asynchronous Connectivity

    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderOrgAssoc";

        public const string FdWorkOrderGUID = "WorkOrderGUID";

        public const string FdOrgGUID = "OrgGUID";
    }

    public class SchemaName
    {
        #region GeneratedBySchemaSmith

        /// <summary>
        /// Returns Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns Field Name FdWorkOrderGUID
        /// </summary>
        public string FnWorkOrderGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdWorkOrderGUID;
            if (includeTableName)
            {
                // With includeTableName true the result is "WorkOrderOrgAssoc.WorkOrderGUID". No
                // quoting or brackets are added, so any identifier escaping is left to the caller.
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdOrgGUID
        /// </summary>
        public string FnOrgGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgGUID;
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

    [System.Serializable]
    [TableOrView("WorkOrderOrgAssoc")]
    [TableName("WorkOrderOrgAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("OrgGUID,WorkOrderGUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
        [Unique.Lib.NPoco.Column(name: "WorkOrderGUID")]
        
        public System.Guid WorkOrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
        [Unique.Lib.NPoco.Column(name: "OrgGUID")]
        
        public System.Guid OrgGUID { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Both fields are Guid values, so the copy is
            // fully independent of the source.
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
            // A null first or second throws NullReferenceException on this first read.
            if (first.WorkOrderGUID != second.WorkOrderGUID) { return false; }

            if (first.OrgGUID != second.OrgGUID) { return false; }

            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>
            GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
