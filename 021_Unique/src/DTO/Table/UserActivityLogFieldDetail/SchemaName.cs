/*
 * Supplies the column names of the UserActivityLogFieldDetail table as strings for building query
 * text, each either bare or qualified with the table name and a dot. The class keeps no state, so
 * any instance gives the same answers and the methods can be called in any order. The names match
 * the constants in SchemaDef, so a renamed column has to change in both places.
 */
#pragma warning disable 1591

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserActivityLogFieldDetail 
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
            return "UserActivityLogFieldDetail";
        }

        /// <summary>
        /// The qualified form keeps the name unambiguous when a query joins another table that also
        /// has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.GUID" : "GUID";
        }
        public string FnUserActivityLogGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.UserActivityLogGUID" : "UserActivityLogGUID";
        }
        public string FnUserActivityLogPrimaryRecordGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.UserActivityLogPrimaryRecordGUID" : "UserActivityLogPrimaryRecordGUID";
        }
        public string FnRecordGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.RecordGUID" : "RecordGUID";
        }
        public string FnFieldCustomizationGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.FieldCustomizationGUID" : "FieldCustomizationGUID";
        }
        /// <summary>
        /// The database names keep underscores that the method names drop: FnOldValue(true) gives
        /// "UserActivityLogFieldDetail.Old_Value", and FnOldValue() gives "Old_Value".
        /// </summary>
        public string FnOldValue(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.Old_Value" : "Old_Value";
        }
        public string FnNewValue(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.New_Value" : "New_Value";
        }
        public string FnOldObject(bool includeTableName = false)
        {
            return includeTableName ? "UserActivityLogFieldDetail.Old_Object" : "Old_Object";
        }
    }
}
