/*
 * Maps the HelpCategory table, keyed by GUID, with a CategoryName text column. SchemaDef supplies
 * the constant names to the mapping attributes, and SchemaName returns them at run time,
 * optionally with the table prefix. Compare and Query operate on the DTOBasic row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HelpCategory
{
    public class SchemaDef
    {
        public const string TableOrViewName = "HelpCategory";
        public const string FdGUID = "GUID";
        public const string FdCategoryName = "CategoryName";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "HelpCategory"; }
        public string FnGUID(bool includeTableName=false) {
            String res = "GUID";
            if (includeTableName){
                res = "HelpCategory." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns "CategoryName", or "HelpCategory.CategoryName" when includeTableName is true.
        /// </summary>
        public string FnCategoryName(bool includeTableName=false) {
            String res = "CategoryName";
            if (includeTableName){
                res = "HelpCategory." + res;
            }
            return res;
        }
    }

    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region FdGUID
        /// <summary>
        /// This is the key column for both the NPoco mapping and the project's reflection
        /// attributes.
        /// </summary>
        [PrimaryKey()]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        #endregion

        #region FdCategoryName
        [Column(SchemaDef.FdCategoryName)]
        [NPoco.Column(SchemaDef.FdCategoryName)]
        public string CategoryName { get; set; }
        #endregion


        /// <summary>
        /// Makes a shallow copy. Both fields are a Guid and an immutable string, so the result is
        /// fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// GUID is compared first and CategoryName second. A name that differs only in letter case
        /// counts as a mismatch, because string != is ordinal.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            else if (first.CategoryName != second.CategoryName)
            {
                return false;
            }
            else
            {
                return true;
            }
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
