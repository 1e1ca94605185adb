/*
 * Maps rows of the UserBetaFeature table, each tying a UserGUID to a FeatureName under its own
 * GUID key, onto DTOBasic. SchemaName gives the column names for query text, Compare checks two
 * rows field by field, and Query.GetHelper returns a helper typed on DTOBasic and SchemaName.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserBetaFeature 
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
            return "UserBetaFeature";
        }

        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserBetaFeature.GUID" : "GUID";
        }
        public string FnUserGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserBetaFeature.UserGUID" : "UserGUID";
        }
        public string FnFeatureName(bool includeTableName = false)
        {
            return includeTableName ? "UserBetaFeature.FeatureName" : "FeatureName";
        }
    }

    /// <summary>
    /// Only the GUID column is the key; UserGUID and FeatureName are ordinary columns.
    /// </summary>
    [Unique.Lib.NPoco.TableName("UserBetaFeature")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UserBetaFeature")]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("UserGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
        public System.Guid UserGUID { get; set; }

        [Unique.Lib.NPoco.Column("FeatureName")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureName")]
        public string FeatureName { get; set; }

        #region sub-class specific code
        /// <summary>
        /// Shallow copy; all fields are Guids or strings, so the copy can be changed without
        /// touching the original.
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
        /// FeatureName is compared with string ==, which is case-sensitive, so "Beta" and "beta" do
        /// not match, while two null names do.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.FeatureName != second.FeatureName) return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper is made on every call, so callers hold no shared instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
