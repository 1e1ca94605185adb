/*
 * Maps the PreventiveMaintenanceJobProcessRecordLog table into code. SchemaDef holds its
 * identifiers as constants, SchemaName builds bare or table-qualified column names, and DTOBasic
 * carries one row. Compare tests all seven properties for equality, and Query returns a typed
 * helper. Every DTOBasic property apart from the string is a non-nullable value type, so each
 * column always carries a value in code, defaulting to Guid.Empty, 0 or DateTime.MinValue.
 */
using System;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog
{
    /// <summary>
    /// These must be const because they feed the attribute arguments on DTOBasic. Each string must
    /// match the database spelling exactly; for example, "Created_Record_Name_or_Number" keeps its
    /// lowercase "or" and its underscores.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "PreventiveMaintenanceJobProcessRecordLog";
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
        public const string FdPreventiveMaintenanceJobProcessMainGUID = "PreventiveMaintenanceJobProcessMainGUID";
        public const string FdCreatedRecordGUID = "CreatedRecordGUID";
        public const string FdRecordType = "Record_Type";
        public const string FdCreatedRecordNameorNumber = "Created_Record_Name_or_Number";
        public const string FdCreationDateandTime = "Creation_Date_and_Time";
    }
    /// <summary>
    /// The literal in TableOrViewName duplicates SchemaDef.TableOrViewName, so both must change
    /// together. Otherwise qualified names would not match the table DTOBasic is mapped to.
    /// </summary>
    public class SchemaName
    {
        #region ITableNameSpace
        public string TableOrViewName() { return "PreventiveMaintenanceJobProcessRecordLog"; }
        #endregion

        /// <summary>
        /// With includeTableName false, each Fn method returns the bare column name. With true, it
        /// prefixes the table name and a dot.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnPreventiveMaintenanceJobMainGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPreventiveMaintenanceJobMainGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnPreventiveMaintenanceJobProcessMainGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnCreatedRecordGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCreatedRecordGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnRecordType(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdRecordType;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnCreatedRecordNameorNumber(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCreatedRecordNameorNumber;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        /// <summary>
        /// Worked example: FnCreationDateandTime(true) returns
        /// "PreventiveMaintenanceJobProcessRecordLog.Creation_Date_and_Time". No quoting is added
        /// around either part.
        /// </summary>
        public string FnCreationDateandTime(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCreationDateandTime;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
    }


    /// <summary>
    /// Holds one log row. NPoco.ExplicitColumns means only properties with NPoco.Column are mapped
    /// by NPoco, and the parallel Column attribute serves the project's own reflection layer. Both
    /// attributes must name the same SchemaDef constant, and GUID is the key for both.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Field(s)
        [PrimaryKeyAttribute]
		[Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

		/// <summary>
		/// The three Guid references are non-nullable. A new instance holds Guid.Empty in each
		/// until it is assigned, and Guid.Empty is indistinguishable from a value that was
		/// deliberately set to empty.
		/// </summary>
		[Column(SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        [NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        public Guid PreventiveMaintenanceJobMainGUID { get; set; }

		[Column(SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID)]
        [NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID)]
        public Guid PreventiveMaintenanceJobProcessMainGUID { get; set; }

		[Column(SchemaDef.FdCreatedRecordGUID)]
        [NPoco.Column(SchemaDef.FdCreatedRecordGUID)]
        public Guid CreatedRecordGUID { get; set; }

		/// <summary>
		/// Held as a byte, so only values 0 through 255 fit.
		/// </summary>
		[Column(SchemaDef.FdRecordType)]
        [NPoco.Column(SchemaDef.FdRecordType)]
        public byte RecordType { get; set; }

		[Column(SchemaDef.FdCreatedRecordNameorNumber)]
        [NPoco.Column(SchemaDef.FdCreatedRecordNameorNumber)]
        public string CreatedRecordNameorNumber { get; set; }

		/// <summary>
		/// Non-nullable DateTime, which is DateTime.MinValue until set. Compare matches values by
		/// ticks alone and ignores DateTimeKind.
		/// </summary>
		[Column(SchemaDef.FdCreationDateandTime)]
        [NPoco.Column(SchemaDef.FdCreationDateandTime)]
        public DateTime CreationDateandTime { get; set; }
        #endregion

        #region Public Method(s)
        /// <summary>
        /// Shallow copy via MemberwiseClone. Every property here is a value type or an immutable
        /// string, so assigning to the copy never affects the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Returns true only when all seven properties are equal, and returns false at the first
        /// difference. The string compares ordinally and case-sensitively. A null argument throws a
        /// NullReferenceException at the GUID access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.PreventiveMaintenanceJobMainGUID != second.PreventiveMaintenanceJobMainGUID)
                return false;
            if (first.PreventiveMaintenanceJobProcessMainGUID != second.PreventiveMaintenanceJobProcessMainGUID)
                return false;
            if (first.CreatedRecordGUID != second.CreatedRecordGUID)
                return false;
            if (first.RecordType != second.RecordType)
                return false;
            if (first.CreatedRecordNameorNumber != second.CreatedRecordNameorNumber)
                return false;
            if (first.CreationDateandTime != second.CreationDateandTime)
                return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call creates a fresh InstanceTableQuery bound to this file's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
           return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
