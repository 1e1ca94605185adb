/*
 * Maps the WorkOrderRelatedModelStates table to a DTO and wraps it with name, comparison and query
 * helpers. Each row is keyed by RelatedRecordGUID and holds a hash byte array and an int size.
 * SchemaDef stores the table and column names as constants, and SchemaName returns them through
 * methods, optionally prefixed with the table name. DTOBasic carries two attribute sets that map
 * each property to its column. Compare.IsMatch and DTOBasic.Copy give value-level checks and
 * duplication, and Query.GetHelper creates the typed query object.
 */
namespace Unique.DTO.Table.WorkOrderRelatedModelStates
{
    using System;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region SchemaDefintion - Implements Schema Name/Values that can be used to drive other systems. i.e. Asynchronous Connectivity

    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderRelatedModelStates";

        public const string FdRelatedRecordGUID = "RelatedRecordGUID";

        public const string FdModelStateHash = "ModelStateHash";

        public const string FdModelStateSize = "ModelStateSize";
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
        /// Returns Field Name FdRelatedRecordGUID
        /// </summary>
        public string FnRelatedRecordGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdRelatedRecordGUID;
            if (includeTableName)
            {
                // For includeTableName true this yields
                // "WorkOrderRelatedModelStates.RelatedRecordGUID". The same pattern repeats in
                // each Fn method below.
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdModelStateHash
        /// </summary>
        public string FnModelStateHash(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdModelStateHash;
            if (includeTableName)
            {
                fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
            }

            return fieldName;
        }

        /// <summary>
        /// Returns Field Name FdModelStateSize
        /// </summary>
        public string FnModelStateSize(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdModelStateSize;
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
    [TableOrView("WorkOrderRelatedModelStates")]
    [TableName("WorkOrderRelatedModelStates")]
    [Unique.Lib.NPoco.PrimaryKey("RelatedRecordGUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("RelatedRecordGUID")]
        [Unique.Lib.NPoco.Column(name: "RelatedRecordGUID")]
        
        public System.Guid RelatedRecordGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ModelStateHash")]
        [Unique.Lib.NPoco.Column(name: "ModelStateHash")]
        
        public byte[] ModelStateHash { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ModelStateSize")]
        [Unique.Lib.NPoco.Column(name: "ModelStateSize")]
        
        public int ModelStateSize { get; set; }

        #region Additional Implementation

        /// <summary>
        /// Copies the object.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow copy: the clone points at the same ModelStateHash array. Writing bytes into
            // it through one object changes the other; assign a new array to keep them apart.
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
            // A null argument throws NullReferenceException here.
            if (first.RelatedRecordGUID != second.RelatedRecordGUID) { return false; }

            // Only the key and the size are compared, and the ModelStateHash bytes do not affect
            // the result. Two rows with equal key and size but different hashes therefore count as
            // a match.
            if (first.ModelStateSize != second.ModelStateSize) { return false; }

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
