/*
 * Names the columns of the TDMToVoipAssociationMain table as string constants and hands them out
 * through SchemaName, either bare or prefixed with the table name. SchemaName only reads
 * SchemaDef, so renaming a constant changes what every SchemaName method returns.
 */
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipAssociationMain
namespace Unique.DTO.Table.TDMToVoipAssociationMain
{
    public class SchemaDef
    {
        public const string TableOrViewName = "TDMToVoipAssociationMain";
        public const string FdGUID = "GUID";
        public const string FdAssociationSet = "Association_Set";
        public const string FdFromSwitchGuid = "From_SwitchGuid";
        public const string FdToSwitchGuid = "To_SwitchGuid";
        public const string FdLookupMainGuid = "LookupMainGuid";
    }
    //// Schema name helper
    public class SchemaName
    {
        public string TableOrViewName() => SchemaDef.TableOrViewName;
        /// <summary>
        /// With includeTableName true the result is qualified, e.g. FnGUID(true) gives
        /// "TDMToVoipAssociationMain.GUID"; the default false gives only "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID) : SchemaDef.FdGUID;
        public string FnAssociationSet(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdAssociationSet) : SchemaDef.FdAssociationSet;
        public string FnFromSwitchGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdFromSwitchGuid) : SchemaDef.FdFromSwitchGuid;
        public string FnToSwitchGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdToSwitchGuid) : SchemaDef.FdToSwitchGuid;
        public string FnLookupMainGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdLookupMainGuid) : SchemaDef.FdLookupMainGuid;
    }
}
