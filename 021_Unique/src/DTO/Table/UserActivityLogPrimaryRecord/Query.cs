/*
 * Maps rows of the UserActivityLogPrimaryRecord table onto DTOBasic, each keyed by GUID and
 * holding a LogGUID and a name-or-number text. SchemaName supplies column names, Compare checks
 * two rows field by field, and Query.GetHelper builds a helper typed on DTOBasic and SchemaName.
 * No class here keeps state between calls.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserActivityLogPrimaryRecord 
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
            return "UserActivityLogPrimaryRecord";
        }

        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogPrimaryRecord.GUID" : "GUID";
        }
        public string FnLogGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogPrimaryRecord.LogGUID" : "LogGUID";
        }
        /// <summary>
        /// The column is Name_or_Number, while the property and method drop the underscores, so
        /// FnNameorNumber(true) yields "UserActivityLogPrimaryRecord.Name_or_Number".
        /// </summary>
        public string FnNameorNumber(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogPrimaryRecord.Name_or_Number" : "Name_or_Number";
        }
    }

    /// <summary>
    /// DTOBasic also implements GUIDField, as do UserBetaFeature,
    /// UserClientCertificateAuthorization and UserLogin, each keyed by a single property named
    /// GUID.
    /// </summary>
    [Unique.Lib.NPoco.TableName("UserActivityLogPrimaryRecord")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UserActivityLogPrimaryRecord")]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("LogGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LogGUID")]
        public System.Guid LogGUID { get; set; }

        [Unique.Lib.NPoco.Column("Name_or_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Name_or_Number")]
        public string NameorNumber { get; set; }

        #region sub-class specific code
        /// <summary>
        /// The copy is shallow, but every field is a Guid or an immutable string, so changing the
        /// copy never alters the original.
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
        /// All three columns are compared. The string test is case-sensitive value equality and
        /// treats two nulls as equal, and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.LogGUID != second.LogGUID) return false;
            if (first.NameorNumber != second.NameorNumber) return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
