/*
 * Maps the User_Activity_Log_RelatedGUID table onto DTOBasic, where each row pairs a LogGUID with
 * a RelatedGUID, so one LogGUID can appear in many rows. SchemaName gives the two column names,
 * Compare tests two rows, and Query.GetHelper returns a helper typed on DTOBasic and SchemaName.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserActivityLogRelatedGUID 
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
            return "User_Activity_Log_RelatedGUID";
        }

        public string FnLogGUID(bool includeTableName = false)
        {
            return includeTableName ? "User_Activity_Log_RelatedGUID.LogGUID" : "LogGUID";
        }
        public string FnRelatedGUID(bool includeTableName = false)
        {
            return includeTableName ? "User_Activity_Log_RelatedGUID.RelatedGUID" : "RelatedGUID";
        }
    }

    /// <summary>
    /// The key is composite: the attribute lists both columns in one comma-separated string and
    /// both properties carry PrimaryKeyAttribute, so a row is identified only by the pair. No
    /// GUIDField interface is implemented, since no single GUID column keys the row.
    /// </summary>
    [Unique.Lib.NPoco.TableName("User_Activity_Log_RelatedGUID")]
    [Unique.Lib.NPoco.PrimaryKey("LogGUID,RelatedGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("User_Activity_Log_RelatedGUID")]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column("LogGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LogGUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid LogGUID { get; set; }

        [Unique.Lib.NPoco.Column("RelatedGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RelatedGUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid RelatedGUID { get; set; }

        #region sub-class specific code
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Both key columns are compared, so IsMatch is true exactly when two rows have the same
        /// key pair.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.LogGUID != second.LogGUID) return false;
            if (first.RelatedGUID != second.RelatedGUID) return false;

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
