/*
 * Maps the SystemActiveRecord table, which has a single GUID column. SchemaDef and SchemaName give
 * its names, DTOBasic holds one row keyed by GUID, Compare matches rows, and Query hands out a
 * typed helper. Because a row holds only its key, two rows match exactly when their GUIDs are
 * equal.
 */
using System;
using System.Data.Common;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemActiveRecord
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemActiveRecord";
        public const string FdGUID = "GUID";
    } // class

    public class SchemaName
    {

        /// <summary>
        /// SystemActiveRecord
        /// </summary>
        public string TableOrViewName() { return "SystemActiveRecord"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemActiveRecord.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // FnGUID(true) gives "SystemActiveRecord.GUID"; false gives "GUID".
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
    } // class

    // ===================================================================
    // DTO.SystemActiveRecord.cs
    // ===================================================================
    /// <summary>
    /// SystemActiveRecord<br />
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SystemActiveRecord")]
    [Unique.Lib.NPoco.TableName("SystemActiveRecord")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
		Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// This key is the class's only mapped property, and under ExplicitColumns any added
        /// property needs its own Column attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies the single Guid value, so the copy is independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
			return (DTOBasic)MemberwiseClone();
        }
    } // class DTO

    // ===================================================================
    // Compare.SystemActiveRecord.cs
    // ===================================================================
	public class Compare
	{
		public static bool IsMatch(
			DTOBasic first,
			DTOBasic second
		)
		{
			// Both arguments must be non-null. GUID is the only field, so this is a key
			// comparison.
			if (first.GUID != second.GUID) return false;
			return true;
		} // func
	} // class

    // ===================================================================
    // Query.SystemActiveRecord.cs
    // ===================================================================
    /// <summary>
    /// Query of DTO.SystemActiveRecord<br />
    /// </summary>
    [Serializable]
    public class Query: CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Makes a new helper on each call; nothing is shared between calls.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    } // class
} // namespace
