/*
 * Supplies the VendorMediaImportProjectFileRawDataList view name and column names through instance
 * methods that keep no state. Each Fn method returns the column text as stored, underscores
 * included, and prefixes the view name plus a dot when includeTableName is true, so a query that
 * combines this view with others can name its columns without ambiguity.
 */
namespace Unique.DTO.View.VendorMediaImportProjectFileRawDataList
{

    public class SchemaName
    {

        public string TableOrViewName()
        {
            return "VendorMediaImportProjectFileRawDataList";
        }


        /// <summary>
        /// FnProjectGUID() returns "ProjectGUID"; FnProjectGUID(true) returns
        /// "VendorMediaImportProjectFileRawDataList.ProjectGUID".
        /// </summary>
        public string FnProjectGUID(bool includeTableName = false)
        {
            var fieldName = "ProjectGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnGroupGUID(bool includeTableName = false)
        {
            var fieldName = "GroupGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnFileGUID(bool includeTableName = false)
        {
            var fieldName = "FileGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// The property is RowNumber but the column is "Row_Number"; queries must use this returned
        /// text, not the property name.
        /// </summary>
        public string FnRowNumber(bool includeTableName = false)
        {
            var fieldName = "Row_Number";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnRowData(bool includeTableName = false)
        {
            var fieldName = "Row_Data";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnImportGroupGUID(bool includeTableName = false)
        {
            var fieldName = "Import_Group_GUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


        public string FnImportProcessed(bool includeTableName = false)
        {
            // The qualifying prefix is repeated literally in every method instead of being read
            // from TableOrViewName(), so a view rename must edit each one.
            var fieldName = "Import_Processed";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileRawDataList." + fieldName;
            return fieldName;
        }


    }

}
