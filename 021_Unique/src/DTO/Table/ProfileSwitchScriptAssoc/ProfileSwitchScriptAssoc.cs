/*
 * Maps the Profile_Switch_Script_Association table, whose rows tie one profile, one switch and one
 * script together by GUID under a GUID key. The table name differs from the namespace, so code
 * must use SchemaDef.TableOrViewName or SchemaName.TableOrViewName() and not the namespace name.
 * SchemaName supplies each column name bare or prefixed, and DTOBasic carries one row.
 * Compare.IsMatch checks all four columns, and Query.GetHelper returns an InstanceTableQuery typed
 * by DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileSwitchScriptAssoc
{
    #region Schema Defination
    public class SchemaDef
    {
        /// <summary>
        /// The database name is the underscored form, not "ProfileSwitchScriptAssoc". The same
        /// literal is repeated in SchemaName and in the TableOrView and TableName attributes on
        /// DTOBasic, and all of them must stay identical.
        /// </summary>
        public const string TableOrViewName = "Profile_Switch_Script_Association";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdScriptGUID = "ScriptGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "Profile_Switch_Script_Association";
        }

        /// <summary>
        /// With true, returns "Profile_Switch_Script_Association.GUID". Use this form when the query joins
        /// another table with the same column names.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "Profile_Switch_Script_Association." + field;
            }
            return field;
        }

        /// <summary>
        /// Passing true gives "Profile_Switch_Script_Association.ProfileGUID" and false gives
        /// "ProfileGUID". The same pattern holds for FnSwitchGUID and FnScriptGUID.
        /// </summary>
        public string FnProfileGUID(bool includeTableName = false)
        {
            string field = "ProfileGUID";
            if (includeTableName)
            {
                field = "Profile_Switch_Script_Association." + field;
            }
            return field;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string field = "SwitchGUID";
            if (includeTableName)
            {
                field = "Profile_Switch_Script_Association." + field;
            }
            return field;
        }

        public string FnScriptGUID(bool includeTableName = false)
        {
            string field = "ScriptGUID";
            if (includeTableName)
            {
                field = "Profile_Switch_Script_Association." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    [Serializable]
    [TableOrView("Profile_Switch_Script_Association")]
    [TableName("Profile_Switch_Script_Association")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ScriptGUID")]
        [Unique.Lib.NPoco.Column("ScriptGUID")]
        public Guid ScriptGUID { get; set; }

        /// <summary>
        /// This is a shallow copy via MemberwiseClone. All four properties are Guid values, so
        /// edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Returns true only when GUID, ProfileGUID, SwitchGUID and ScriptGUID all match. Two rows
        /// that link the same profile, switch and script under different GUID keys still compare
        /// false.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.ProfileGUID != second.ProfileGUID) return false;
            else if (first.SwitchGUID != second.SwitchGUID) return false;
            else if (first.ScriptGUID != second.ScriptGUID) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
