/*
 * Maps rows of the User_Activity_Log_ModelState table, keyed by LogGUID, onto DTOBasic and adds
 * column names, copying, comparison and a query helper. SchemaName returns column names, DTOBasic
 * holds one row, Compare tests two rows, and Query.GetHelper pairs DTOBasic with SchemaName. None
 * of the classes keeps shared state.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserActivityLogModelState 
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
            return "User_Activity_Log_ModelState";
        }

        public string FnLogGUID(bool includeTableName = false)
        {
            return includeTableName ? "User_Activity_Log_ModelState.LogGUID" : "LogGUID";
        }
        public string FnModelStateHash(bool includeTableName = false)
        {
            return includeTableName ? "User_Activity_Log_ModelState.ModelStateHash" : "ModelStateHash";
        }
        public string FnModelStateSize(bool includeTableName = false)
        {
            return includeTableName ? "User_Activity_Log_ModelState.ModelStateSize" : "ModelStateSize";
        }
    }

    /// <summary>
    /// The table name here must match TableOrViewName in SchemaName and SchemaDef. Each property
    /// repeats its column name in both the NPoco Column attribute and the reflection
    /// ColumnAttribute, so both have to change together.
    /// </summary>
    [Unique.Lib.NPoco.TableName("User_Activity_Log_ModelState")]
    [Unique.Lib.NPoco.PrimaryKey("LogGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("User_Activity_Log_ModelState")]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column("LogGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LogGUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid LogGUID { get; set; }

        [Unique.Lib.NPoco.Column("ModelStateHash")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ModelStateHash")]
        public byte[] ModelStateHash { get; set; }

        [Unique.Lib.NPoco.Column("ModelStateSize")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ModelStateSize")]
        public System.Int32 ModelStateSize { get; set; }

        #region sub-class specific code
        /// <summary>
        /// MemberwiseClone makes a shallow copy, so the ModelStateHash array is shared: writing
        /// bytes into the copy's array changes the original too.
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
        /// Only LogGUID and ModelStateSize are compared; ModelStateHash is not, so rows of equal
        /// size but different hash bytes still match. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.LogGUID != second.LogGUID) return false;
            if (first.ModelStateSize != second.ModelStateSize) return false;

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
