/*
 * Maps the HelpHeader table, keyed by GUID, holding Header and Body text and one nullable
 * visibility flag for each. SchemaDef's constants feed the mapping attributes, and SchemaName
 * returns the names at run time, with or without the "HelpHeader." prefix. Compare checks every
 * column of two rows, and Query hands out a helper typed by DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HelpHeader
{
    /// <summary>
    /// These are const because the attribute arguments on DTOBasic must be compile-time constants.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "HelpHeader";
        public const string FdGUID = "GUID";
        public const string FdHeader = "Header";
        public const string FdBody = "Body";
        public const string FdHeaderVisible = "HeaderVisible";
        public const string FdBodyVisible = "BodyVisible";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "HelpHeader"; }
        public string FnGUID(bool includeTableName=false) {
            String res = "GUID";
            if (includeTableName){
                res = "HelpHeader." + res;
            }
            return res;
        }
        public string FnHeader(bool includeTableName=false) {
            String res = "Header";
            if (includeTableName){
                res = "HelpHeader." + res;
            }
            return res;
        }
        public string FnBody(bool includeTableName=false) {
            String res = "Body";
            if (includeTableName){
                res = "HelpHeader." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns "HeaderVisible", or "HelpHeader.HeaderVisible" when includeTableName is true.
        /// </summary>
        public string FnHeaderVisible(bool includeTableName=false) {
            String res = "HeaderVisible";
            if (includeTableName){
                res = "HelpHeader." + res;
            }
            return res;
        }
        public string FnBodyVisible(bool includeTableName=false) {
            String res = "BodyVisible";
            if (includeTableName){
                res = "HelpHeader." + res;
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
        [PrimaryKey()]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        #endregion

        #region FdHeader
        [Column(SchemaDef.FdHeader)]
        [NPoco.Column(SchemaDef.FdHeader)]
        public string Header { get; set; }
        #endregion

        #region FdBody
        [Column(SchemaDef.FdBody)]
        [NPoco.Column(SchemaDef.FdBody)]
        public string Body { get; set; }
        #endregion

        #region FdHeaderVisible
        /// <summary>
        /// The flag has three states: true, false and null. Code reading it must decide what null
        /// means, since null is neither visible nor hidden here.
        /// </summary>
        [Column(SchemaDef.FdHeaderVisible)]
        [NPoco.Column(SchemaDef.FdHeaderVisible)]
        public bool? HeaderVisible { get; set; }
        #endregion

        #region FdBodyVisible
        [Column(SchemaDef.FdBodyVisible)]
        [NPoco.Column(SchemaDef.FdBodyVisible)]
        public bool? BodyVisible { get; set; }
        #endregion


        /// <summary>
        /// Makes a shallow copy. The strings are immutable and the flags are value types, so
        /// changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// The nullable flags use lifted !=. For example, null against false counts as a mismatch
        /// and returns false, while null against null passes on to the next field. The method
        /// returns true only when all five fields agree, and it needs both arguments to be
        /// non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            else if (first.Header != second.Header)
            {
                return false;
            }
            else if (first.Body != second.Body)
            {
                return false;
            }
            else if (first.HeaderVisible != second.HeaderVisible)
            {
                return false;
            }
            else if (first.BodyVisible != second.BodyVisible)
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
        /// <summary>
        /// Each call returns a new helper bound to DTOBasic and this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
