/*
 * Maps the TDMToVoipLookupMain table, a GUID key plus two text columns, for both the reflection
 * Column attributes and NPoco. SchemaName returns the column names bare or table-qualified,
 * Compare.IsMatch checks rows field by field, and Query.GetHelper returns a new InstanceTableQuery
 * typed over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipLookupMain
namespace Unique.DTO.Table.TDMToVoipLookupMain
{
    public class SchemaDef
    {
        public const string TableOrViewName = "TDMToVoipLookupMain";
        public const string FdGUID = "GUID";
        /// <summary>
        /// The column name differs from its property: Lookup_Table_Name backs LookupTableName, so
        /// SQL text must use this constant or FnLookupTableName, not the property name.
        /// </summary>
        public const string FdLookupTableName = "Lookup_Table_Name";
        public const string FdSpreadsheetFieldAssociations = "SpreadsheetFieldAssociations";
    }
    //// Schema name helper
    public class SchemaName
    {
        public string TableOrViewName() => SchemaDef.TableOrViewName;
        public string FnGUID(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID) : SchemaDef.FdGUID;
        /// <summary>
        /// FnLookupTableName(true) gives "TDMToVoipLookupMain.Lookup_Table_Name", and the default
        /// false gives "Lookup_Table_Name".
        /// </summary>
        public string FnLookupTableName(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdLookupTableName) : SchemaDef.FdLookupTableName;
        public string FnSpreadsheetFieldAssociations(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSpreadsheetFieldAssociations) : SchemaDef.FdSpreadsheetFieldAssociations;
    }
    /// <summary>
    /// Copy is a shallow MemberwiseClone. With only a Guid and two immutable strings, the copy
    /// shares no mutable state with the original.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey][Column(SchemaDef.FdGUID)][NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column(SchemaDef.FdLookupTableName)][NPoco.Column("Lookup_Table_Name")]
        public string LookupTableName { get; set; }
        [Column(SchemaDef.FdSpreadsheetFieldAssociations)][NPoco.Column("SpreadsheetFieldAssociations")]
        public string SpreadsheetFieldAssociations { get; set; }

        //// Clone
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
    }
    //// Implements Compare
    public class Compare
    {
        //// Is match
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Returns false at the first of the three fields that differs. Strings compare
            // ordinally, with null equal only to null, and a null argument throws
            // NullReferenceException here.
            if (first.GUID != second.GUID) return false;
            else if (first.LookupTableName != second.LookupTableName) return false;
            else if (first.SpreadsheetFieldAssociations != second.SpreadsheetFieldAssociations) return false;
            else return true;
        }
    }
    //// Implements DAODataCommand
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        //// Get query helper
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
