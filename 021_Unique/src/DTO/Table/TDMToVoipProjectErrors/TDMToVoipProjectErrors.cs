/*
 * Maps the TDMToVoipProjectErrors table, whose rows hold a GUID key, two further Guid columns, two
 * text columns and a bool flag. SchemaDef holds the column names and SchemaName returns them bare
 * or table-qualified. DTOBasic maps each property to its column for both the reflection attributes
 * and NPoco. Compare.IsMatch checks rows field by field, and Query.GetHelper returns a new
 * InstanceTableQuery typed over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipProjectErrors
namespace Unique.DTO.Table.TDMToVoipProjectErrors
{
    public class SchemaDef
    {
        public const string TableOrViewName = "TDMToVoipProjectErrors";
        public const string FdGUID = "GUID";
        public const string FdSessionGuid = "SessionGuid";
        public const string FdProjectItemGuid = "ProjectItemGuid";
        /// <summary>
        /// Three column names use underscores (Error_Message, Advanced_Call_Stack, Warning_Only)
        /// while their properties do not, so hand-written SQL must take the names from here or from
        /// SchemaName.
        /// </summary>
        public const string FdErrorMessage = "Error_Message";
        public const string FdAdvancedCallStack = "Advanced_Call_Stack";
        public const string FdWarningOnly = "Warning_Only";
    }
    //// Schema name helper
    public class SchemaName
    {
        public string TableOrViewName() => SchemaDef.TableOrViewName;
        public string FnGUID(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID) : SchemaDef.FdGUID;
        public string FnSessionGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSessionGuid) : SchemaDef.FdSessionGuid;
        public string FnProjectItemGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdProjectItemGuid) : SchemaDef.FdProjectItemGuid;
        /// <summary>
        /// FnErrorMessage(true) yields "TDMToVoipProjectErrors.Error_Message", and the default
        /// false returns only "Error_Message".
        /// </summary>
        public string FnErrorMessage(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdErrorMessage) : SchemaDef.FdErrorMessage;
        public string FnAdvancedCallStack(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdAdvancedCallStack) : SchemaDef.FdAdvancedCallStack;
        public string FnWarningOnly(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdWarningOnly) : SchemaDef.FdWarningOnly;
    }
    /// <summary>
    /// NPoco.ExplicitColumns limits NPoco to properties that carry an NPoco.Column attribute, and
    /// each such attribute repeats the SchemaDef name as a literal, so renaming a column needs both
    /// changed. Copy is a shallow MemberwiseClone, which still duplicates every value because the
    /// fields are Guids, a bool and immutable strings.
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
        [Column(SchemaDef.FdSessionGuid)][NPoco.Column("SessionGuid")]
        public Guid SessionGuid { get; set; }
        [Column(SchemaDef.FdProjectItemGuid)][NPoco.Column("ProjectItemGuid")]
        public Guid ProjectItemGuid { get; set; }
        [Column(SchemaDef.FdErrorMessage)][NPoco.Column("Error_Message")]
        public string ErrorMessage { get; set; }
        [Column(SchemaDef.FdAdvancedCallStack)][NPoco.Column("Advanced_Call_Stack")]
        public string AdvancedCallStack { get; set; }
        /// <summary>
        /// As a plain bool, WarningOnly defaults to false on a new DTOBasic, and it is the last
        /// field IsMatch compares.
        /// </summary>
        [Column(SchemaDef.FdWarningOnly)][NPoco.Column("Warning_Only")]
        public bool WarningOnly { get; set; }

        //// Clone
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
    }
    //// Implements Compare
    public class Compare
    {
        //// Is match
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // All six fields, GUID included, must be equal for true. Strings compare ordinally, so
            // two messages that differ only in letter case or trailing whitespace do not match.
            if (first.GUID != second.GUID) return false;
            else if (first.SessionGuid != second.SessionGuid) return false;
            else if (first.ProjectItemGuid != second.ProjectItemGuid) return false;
            else if (first.ErrorMessage != second.ErrorMessage) return false;
            else if (first.AdvancedCallStack != second.AdvancedCallStack) return false;
            else if (first.WarningOnly != second.WarningOnly) return false;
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
