/*
 * Describes the GlobalSearchDeltaImportLog table to the data layer. The SchemaDef constants feed
 * the mapping attributes on DTOBasic. SchemaName returns the same names at run time, with an
 * optional table prefix. Compare checks two rows field by field, and Query hands out a helper
 * typed by DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.GlobalSearchDeltaImportLog
{
    /// <summary>
    /// These are constants rather than properties because attribute arguments must be compile-time
    /// constants. DTOBasic's column attributes read them directly.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "GlobalSearchDeltaImportLog";
        public const string FdRecordGUID = "RecordGUID";
        public const string FdLogDate = "Log_Date";
        public const string FdIsDeletedRecord = "Is_Deleted_Record";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "GlobalSearchDeltaImportLog"; }
        /// <summary>
        /// Returns "RecordGUID", or "GlobalSearchDeltaImportLog.RecordGUID" when includeTableName
        /// is true. The literals repeat SchemaDef, so renaming a column means changing both places.
        /// </summary>
        public string FnRecordGUID(bool includeTableName=false) {
            String res = "RecordGUID";
            if (includeTableName){
                res = "GlobalSearchDeltaImportLog." + res;
            }
            return res;
        }
        public string FnLogDate(bool includeTableName=false) {
            String res = "Log_Date";
            if (includeTableName){
                res = "GlobalSearchDeltaImportLog." + res;
            }
            return res;
        }
        public string FnIsDeletedRecord(bool includeTableName=false) {
            String res = "Is_Deleted_Record";
            if (includeTableName){
                res = "GlobalSearchDeltaImportLog." + res;
            }
            return res;
        }
    }

    /// <summary>
    /// No primary key attribute is set and GUIDField is not implemented, so RecordGUID is mapped as
    /// an ordinary column.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        #region FdRecordGUID
        [Column(SchemaDef.FdRecordGUID)]
        [NPoco.Column(SchemaDef.FdRecordGUID)]
        public Guid RecordGUID { get; set; }
        #endregion

        #region FdLogDate
        [Column(SchemaDef.FdLogDate)]
        [NPoco.Column(SchemaDef.FdLogDate)]
        public DateTime LogDate { get; set; }
        #endregion

        #region FdIsDeletedRecord
        [Column(SchemaDef.FdIsDeletedRecord)]
        [NPoco.Column(SchemaDef.FdIsDeletedRecord)]
        public bool IsDeletedRecord { get; set; }
        #endregion


        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Fields are checked in declaration order, and the method returns false at the first one
        /// that differs. It returns true only when all three match. LogDate uses DateTime equality,
        /// which compares ticks and ignores Kind. Both arguments must be non-null, or reading their
        /// properties throws a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.RecordGUID != second.RecordGUID)
            {
                return false;
            }
            else if (first.LogDate != second.LogDate)
            {
                return false;
            }
            else if (first.IsDeletedRecord != second.IsDeletedRecord)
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
        /// Each call builds a new helper that pairs the row type with this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
