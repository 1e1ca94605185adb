/*
 * Maps the BillingRunEmail table, whose rows pair a billing run GUID and a customer code GUID with
 * an optional activity date and a log message string. SchemaDef and SchemaName expose the column
 * names, as constants and as optionally table-qualified strings. DTOBasic is the attributed row
 * class, Compare tests two rows field by field, and Query supplies a helper typed on both DTOBasic
 * and SchemaName. The column names are repeated as literals in all of these places, so they must
 * be changed together.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BillingRunEmail
{
    /// <summary>
    /// Const values are compiled into callers, so a changed name only reaches other assemblies
    /// after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingRunEmail";
        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdActivityDate = "Activity_Date";
        public const string FdLogMessage = "Log_Message";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRunEmail";
        }

        /// <summary>
        /// FnGUID(true) yields "BillingRunEmail.GUID". Qualification matters when this table is
        /// joined with another that also has GUID, BillingRunGUID or CustomerCodeGUID columns.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var ret = "GUID";
            if (includeTableName)
            {
                ret = "BillingRunEmail.GUID";
            }
            return ret;
        }

        public string FnBillingRunGUID(bool includeTableName = false)
        {
            var ret = "BillingRunGUID";
            if (includeTableName)
            {
                ret = "BillingRunEmail.BillingRunGUID";
            }
            return ret;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            var ret = "CustomerCodeGUID";
            if (includeTableName)
            {
                ret = "BillingRunEmail.CustomerCodeGUID";
            }
            return ret;
        }

        public string FnActivityDate(bool includeTableName = false)
        {
            var ret = "Activity_Date";
            if (includeTableName)
            {
                ret = "BillingRunEmail.Activity_Date";
            }
            return ret;
        }

        public string FnLogMessage(bool includeTableName = false)
        {
            var ret = "Log_Message";
            if (includeTableName)
            {
                ret = "BillingRunEmail.Log_Message";
            }
            return ret;
        }
    }
    [Serializable]
    [TableOrViewAttribute("BillingRunEmail")]
    [Unique.Lib.NPoco.TableName("BillingRunEmail")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        public System.Guid BillingRunGUID { get; set; }
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID { get; set; }
        /// <summary>
        /// Nullable, so a row may carry no activity date, and a fresh instance reads null here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Activity_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
        public System.Nullable<System.DateTime> ActivityDate { get; set; }
        [Unique.Lib.NPoco.Column("Log_Message")]
        [Unique.Utilities.DTO.Reflection.Column("Log_Message")]
        public string LogMessage { get; set; }

        /// <summary>
        /// Shallow copy. LogMessage is shared with the original, but strings are immutable, so
        /// assigning a new message on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Returns true only when all five properties are equal, and stops at the first difference.
        /// Both arguments must be non-null, because otherwise reading first.GUID throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.BillingRunGUID != second.BillingRunGUID)
                return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID)
                return false;
            // Lifted nullable comparison: two null dates count as equal, and a null date never
            // equals a set one.
            if (first.ActivityDate != second.ActivityDate)
                return false;
            // String != compares by value, ordinal and case-sensitive, so "Sent" and "sent"
            // differ, while two null messages are equal.
            if (first.LogMessage != second.LogMessage)
                return false;

            return true;
        }
    }
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call. It is typed with both DTOBasic and this
        /// file's SchemaName, which binds it to this table's row class and column-name methods.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
