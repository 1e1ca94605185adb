/*
 * Maps the HelpFiles table, keyed by GUID, whose rows carry a HelpCategoryGUID, naming and
 * description text, raw file bytes and two optional integers. SchemaDef's constants drive the
 * mapping attributes on DTOBasic. SchemaName gives the same names at run time, optionally with a
 * "HelpFiles." prefix. Compare tests two rows over every field except the file bytes, and Query
 * returns a helper typed by DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HelpFiles
{
    /// <summary>
    /// Attribute arguments must be compile-time constants, so these names are const. Renaming a
    /// column here also changes the matching DTOBasic mapping.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "HelpFiles";
        public const string FdGUID = "GUID";
        public const string FdHelpCategoryGUID = "HelpCategoryGUID";
        public const string FdName = "Name";
        public const string FdNameType = "NameType";
        public const string FdExtension = "Extension";
        public const string FdDescription = "Description";
        public const string FdFileData = "FileData";
        public const string FdSortOrder = "SortOrder";
        public const string FdNoteHeight = "NoteHeight";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "HelpFiles"; }
        public string FnGUID(bool includeTableName=false) {
            String res = "GUID";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns "HelpCategoryGUID", or "HelpFiles.HelpCategoryGUID" when includeTableName is
        /// true. The qualified form keeps it distinct from a same-named column in another table in
        /// one query.
        /// </summary>
        public string FnHelpCategoryGUID(bool includeTableName=false) {
            String res = "HelpCategoryGUID";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnName(bool includeTableName=false) {
            String res = "Name";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnNameType(bool includeTableName=false) {
            String res = "NameType";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnExtension(bool includeTableName=false) {
            String res = "Extension";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnDescription(bool includeTableName=false) {
            String res = "Description";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        /// <summary>
        /// The literal "FileData" repeats SchemaDef.FdFileData. If the column is renamed, both have
        /// to change.
        /// </summary>
        public string FnFileData(bool includeTableName=false) {
            String res = "FileData";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnSortOrder(bool includeTableName=false) {
            String res = "SortOrder";
            if (includeTableName){
                res = "HelpFiles." + res;
            }
            return res;
        }
        public string FnNoteHeight(bool includeTableName=false) {
            String res = "NoteHeight";
            if (includeTableName){
                res = "HelpFiles." + res;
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

        #region FdHelpCategoryGUID
        /// <summary>
        /// This is a plain Guid rather than Guid?, so it always holds a value; Guid.Empty is the
        /// default on a new object.
        /// </summary>
        [Column(SchemaDef.FdHelpCategoryGUID)]
        [NPoco.Column(SchemaDef.FdHelpCategoryGUID)]
        public Guid HelpCategoryGUID { get; set; }
        #endregion

        #region FdName
        [Column(SchemaDef.FdName)]
        [NPoco.Column(SchemaDef.FdName)]
        public string Name { get; set; }
        #endregion

        #region FdNameType
        [Column(SchemaDef.FdNameType)]
        [NPoco.Column(SchemaDef.FdNameType)]
        public string NameType { get; set; }
        #endregion

        #region FdExtension
        [Column(SchemaDef.FdExtension)]
        [NPoco.Column(SchemaDef.FdExtension)]
        public string Extension { get; set; }
        #endregion

        #region FdDescription
        [Column(SchemaDef.FdDescription)]
        [NPoco.Column(SchemaDef.FdDescription)]
        public string Description { get; set; }
        #endregion

        #region FdFileData
        /// <summary>
        /// The whole file content is held as one byte array on the row object.
        /// </summary>
        [Column(SchemaDef.FdFileData)]
        [NPoco.Column(SchemaDef.FdFileData)]
        public byte[] FileData { get; set; }
        #endregion

        #region FdSortOrder
        /// <summary>
        /// SortOrder is nullable, so an unset order is null rather than 0. IsMatch treats two nulls
        /// as equal and a null against any number as different.
        /// </summary>
        [Column(SchemaDef.FdSortOrder)]
        [NPoco.Column(SchemaDef.FdSortOrder)]
        public int? SortOrder { get; set; }
        #endregion

        #region FdNoteHeight
        [Column(SchemaDef.FdNoteHeight)]
        [NPoco.Column(SchemaDef.FdNoteHeight)]
        public int? NoteHeight { get; set; }
        #endregion


        /// <summary>
        /// The copy is shallow, so the copy and the original share the same FileData array. Writing
        /// into that array's bytes through one shows through the other, while assigning a new array
        /// to one does not.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Fields are checked in declaration order, with false returned at the first difference.
        /// FileData is not among the compared fields, so two rows that differ only in file bytes
        /// still match. Both arguments must be non-null, or reading their properties throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            else if (first.HelpCategoryGUID != second.HelpCategoryGUID)
            {
                return false;
            }
            else if (first.Name != second.Name)
            {
                return false;
            }
            else if (first.NameType != second.NameType)
            {
                return false;
            }
            else if (first.Extension != second.Extension)
            {
                return false;
            }
            else if (first.Description != second.Description)
            {
                return false;
            }
            else if (first.SortOrder != second.SortOrder)
            {
                return false;
            }
            else if (first.NoteHeight != second.NoteHeight)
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
        /// Creates a new helper on every call, typed by DTOBasic and this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
