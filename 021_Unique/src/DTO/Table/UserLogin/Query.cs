/*
 * Maps rows of the UserLogin table onto DTOBasic: a GUID key, an application name, a
 * UserReferenceGUID, and four flags for approval, system administrator, service account and
 * disabled state. SchemaName supplies the column names for query text, Compare checks two rows
 * field by field, and Query.GetHelper returns a new helper typed on DTOBasic and SchemaName. The
 * classes only hold and name the values; nothing here applies the flags or decides what they
 * allow.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserLogin 
{
    /* 
        HomeMade Class Generator.
        This auto-generated class is a wrapper for common DTO query selector.
        Feel free to use provided function and create your own wrapper without worry.
    */

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserLogin";
        }

        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.GUID" : "GUID";
        }
        /// <summary>
        /// The database column is Application_Name, while the method and property drop the
        /// underscore: FnApplicationName(true) returns "UserLogin.Application_Name".
        /// </summary>
        public string FnApplicationName(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.Application_Name" : "Application_Name";
        }
        public string FnUserReferenceGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.UserReferenceGUID" : "UserReferenceGUID";
        }
        public string FnIsApproved(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.Is_Approved" : "Is_Approved";
        }
        public string FnSystemAdministrator(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.System_Administrator" : "System_Administrator";
        }
        public string FnWindowServiceAccount(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.Window_Service_Account" : "Window_Service_Account";
        }
        public string FnIsDisabled(bool includeTableName = false)
        {
            return includeTableName ? "UserLogin.Is_Disabled" : "Is_Disabled";
        }
    }

    [Unique.Lib.NPoco.TableName("UserLogin")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UserLogin")]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID is both the NPoco primary key and the property through which DTOBasic implements
        /// GUIDField.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Application_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Application_Name")]
        public string ApplicationName { get; set; }

        [Unique.Lib.NPoco.Column("UserReferenceGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserReferenceGUID")]
        public System.Guid UserReferenceGUID { get; set; }

        /// <summary>
        /// The four flags are plain bool columns, so each is false in a new DTOBasic until set;
        /// none of them is nullable.
        /// </summary>
        [Unique.Lib.NPoco.Column("Is_Approved")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Approved")]
        public bool IsApproved { get; set; }

        [Unique.Lib.NPoco.Column("System_Administrator")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("System_Administrator")]
        public bool SystemAdministrator { get; set; }

        [Unique.Lib.NPoco.Column("Window_Service_Account")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Window_Service_Account")]
        public bool WindowServiceAccount { get; set; }

        [Unique.Lib.NPoco.Column("Is_Disabled")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Disabled")]
        public bool IsDisabled { get; set; }

        #region sub-class specific code
        /// <summary>
        /// Shallow copy; every field is a Guid, string or bool, so changing the copy leaves the
        /// original as it was.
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
        /// Every column is compared, and the first difference returns false. ApplicationName
        /// compares case-sensitively, and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ApplicationName != second.ApplicationName) return false;
            if (first.UserReferenceGUID != second.UserReferenceGUID) return false;
            if (first.IsApproved != second.IsApproved) return false;
            if (first.SystemAdministrator != second.SystemAdministrator) return false;
            if (first.WindowServiceAccount != second.WindowServiceAccount) return false;
            if (first.IsDisabled != second.IsDisabled) return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new InstanceTableQuery bound to this namespace's DTOBasic and
        /// SchemaName, so nothing is shared between callers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
