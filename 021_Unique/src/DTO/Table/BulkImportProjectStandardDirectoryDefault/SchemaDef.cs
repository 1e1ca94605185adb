/*
 * Names the BulkImportProjectStandardDirectoryDefault table and its nine columns as string
 * constants, so query code can refer to them without repeating literals.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportProjectStandardDirectoryDefault
{
    public class SchemaDef
    {
        /// <summary>
        /// Being const, these strings are copied into each caller when it is compiled, so a renamed
        /// value reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "BulkImportProjectStandardDirectoryDefault";
        
        public const string FdGUID = "GUID";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// The values keep the underscores of the database columns, while the constant names drop
        /// them; queries must use the values.
        /// </summary>
        public const string FdStandardDirectoryMiscellaneous1 = "Standard_Directory_Miscellaneous_1";
        public const string FdStandardDirectoryMiscellaneous2 = "Standard_Directory_Miscellaneous_2";
        public const string FdStandardDirectoryMiscellaneous3 = "Standard_Directory_Miscellaneous_3";
        public const string FdStandardDirectoryMiscellaneous4 = "Standard_Directory_Miscellaneous_4";
        public const string FdStandardDirectoryMiscellaneous5 = "Standard_Directory_Miscellaneous_5";
    }
}
