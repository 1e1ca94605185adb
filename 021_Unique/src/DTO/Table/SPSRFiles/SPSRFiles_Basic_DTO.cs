/*
 * Holds the SPSRFiles table name and column names in two forms. SchemaDef gives them as
 * compile-time constants, which can be used where only constant values are allowed, such as
 * attribute arguments and switch cases. SchemaName gives them through instance methods that can
 * also add the table prefix. Nothing ties the two together, so each Fn method's bare result must
 * be kept equal to its Fd constant by hand.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SPSRFiles
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPSRFiles";
        public const string FdGUID = "GUID";
        public const string FdFileName = "FileName";
        public const string FdExtension = "Extension";
        public const string FdFileData = "FileData";
        public const string FdPackageGUID = "PackageGUID";
    }
    /// <summary>
    /// Keeps no state, so any instance returns the same strings.
    /// </summary>
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "SPSRFiles";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            // The qualified form is the table name, a dot and the column name. For example,
            // FnGUID(true) gives "SPSRFiles.GUID", while the default false gives just "GUID" for
            // single-table queries.
            string name = "GUID";
            if (includeTableName)
            {
                name = "SPSRFiles.GUID";
            }
            return name;
        }
        public string FnFileName(bool includeTableName = false)
        {
            string name = "FileName";
            if (includeTableName)
            {
                name = "SPSRFiles.FileName";
            }
            return name;
        }
        public string FnExtension(bool includeTableName = false)
        {
            string name = "Extension";
            if (includeTableName)
            {
                name = "SPSRFiles.Extension";
            }
            return name;
        }
        public string FnFileData(bool includeTableName = false)
        {
            string name = "FileData";
            if (includeTableName)
            {
                name = "SPSRFiles.FileData";
            }
            return name;
        }
        public string FnPackageGUID(bool includeTableName = false)
        {
            string name = "PackageGUID";
            if (includeTableName)
            {
                name = "SPSRFiles.PackageGUID";
            }
            return name;
        }
    }
}
