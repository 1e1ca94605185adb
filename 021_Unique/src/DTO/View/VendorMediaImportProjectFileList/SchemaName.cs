/*
 * Returns the VendorMediaImportProjectFileList view name and its three column names, each
 * optionally prefixed with the view name and a dot; for example FnFileGUID(true) gives
 * "VendorMediaImportProjectFileList.FileGUID". The methods read no state, and the prefix is typed
 * into each method separately from TableOrViewName(), so a rename must touch every one.
 */
namespace Unique.DTO.View.VendorMediaImportProjectFileList
{

    public class SchemaName
    {

        public string TableOrViewName()
        {
            return "VendorMediaImportProjectFileList";
        }


        public string FnProjectGUID(bool includeTableName = false)
        {
            var fieldName = "ProjectGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileList." + fieldName;
            return fieldName;
        }


        public string FnGroupGUID(bool includeTableName = false)
        {
            var fieldName = "GroupGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileList." + fieldName;
            return fieldName;
        }


        public string FnFileGUID(bool includeTableName = false)
        {
            var fieldName = "FileGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectFileList." + fieldName;
            return fieldName;
        }


    }

}
